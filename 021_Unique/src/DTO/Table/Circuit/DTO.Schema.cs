/*
 * Holds the string constants that name the Circuit table and its columns. The DTOBasic class in
 * the same namespace passes these constants to both the reflection attributes and the NPoco
 * attributes, so one value sets both mappings. Column names often differ from property names:
 * CircuitName maps to "Circuit_Name" and DefaultNeededPaths to "Default_Needed_Paths".
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.Circuit
{
    /// <summary>
    /// Because every member is a const, each value is compiled into the attribute arguments that
    /// use it, and renaming one changes the column those attributes map.
    /// </summary>
    public class SchemaDef
	{
 		/// <summary>
 		/// Used as the table name by both the TableOrView and TableName attributes on DTOBasic.
 		/// </summary>
 		public const string TableOrViewName="Circuit";
        public const string FdGUID="GUID";
        /// <summary>
        /// Also half of DTOBasic's composite key, which is built as FdCircuitName + "," +
        /// FdSiteGUID and gives "Circuit_Name,SiteGUID".
        /// </summary>
        public const string FdCircuitName="Circuit_Name";
        public const string FdCircuitTypeGUID="CircuitTypeGUID";
        public const string FdSiteGUID="SiteGUID";
        public const string FdOrganizationGUID="OrganizationGUID";
        public const string FdSubscriberGUID="SubscriberGUID";
        public const string FdTCOGuid="TCOGuid";
        public const string FdCircuitDescription="Circuit_Description";
        /// <summary>
        /// The column name has underscores while the matching property DefaultNeededPaths does not,
        /// so queries must use this constant, not the property name.
        /// </summary>
        public const string FdDefaultNeededPaths="Default_Needed_Paths";
        public const string FdTroubleRestorationPriority="Trouble_Restoration_Priority";
        public const string FdBandwidth="Bandwidth";
        public const string FdCircuitMisc1="Circuit_Misc_1";
        public const string FdCircuitMisc2="Circuit_Misc_2";
        public const string FdCircuitMisc3="Circuit_Misc_3";
        public const string FdCircuitMisc4="Circuit_Misc_4";
        public const string FdCircuitMisc5="Circuit_Misc_5";
        public const string FdCircuitMisc6="Circuit_Misc_6";
        public const string FdCircuitMisc7="Circuit_Misc_7";
        public const string FdCircuitMisc8="Circuit_Misc_8";
        public const string FdCircuitMisc9="Circuit_Misc_9";
        public const string FdCircuitMisc10="Circuit_Misc_10";
        /// <summary>
        /// Official and Notes fall between the numbered misc columns and keep that position in
        /// DTOBasic as well.
        /// </summary>
        public const string FdOfficial="Official";
        public const string FdCircuitMisc11="Circuit_Misc_11";
        public const string FdCircuitMisc12="Circuit_Misc_12";
        public const string FdCircuitMisc13="Circuit_Misc_13";
        public const string FdCircuitMisc14="Circuit_Misc_14";
        public const string FdCircuitMisc15="Circuit_Misc_15";
        public const string FdCircuitMisc16="Circuit_Misc_16";
        public const string FdCircuitMisc17="Circuit_Misc_17";
        public const string FdCircuitMisc18="Circuit_Misc_18";
        public const string FdCircuitMisc19="Circuit_Misc_19";
        public const string FdCircuitMisc20="Circuit_Misc_20";
        public const string FdNotes="Notes";
        public const string FdCircuitMisc21="Circuit_Misc_21";
        public const string FdCircuitMisc22="Circuit_Misc_22";
        public const string FdCircuitMisc23="Circuit_Misc_23";
        public const string FdCircuitMisc24="Circuit_Misc_24";
        public const string FdCircuitMisc25="Circuit_Misc_25";
        public const string FdCircuitMisc26="Circuit_Misc_26";
        public const string FdCircuitMisc27="Circuit_Misc_27";
        public const string FdCircuitMisc28="Circuit_Misc_28";
        public const string FdCircuitMisc29="Circuit_Misc_29";
        public const string FdCircuitMisc30="Circuit_Misc_30";
        public const string FdCircuitMisc31="Circuit_Misc_31";
        public const string FdCircuitMisc32="Circuit_Misc_32";
        public const string FdCircuitMisc33="Circuit_Misc_33";
        public const string FdCircuitMisc34="Circuit_Misc_34";
        public const string FdCircuitMisc35="Circuit_Misc_35";
        public const string FdCircuitMisc36="Circuit_Misc_36";
        public const string FdCircuitMisc37="Circuit_Misc_37";
        public const string FdCircuitMisc38="Circuit_Misc_38";
        public const string FdCircuitMisc39="Circuit_Misc_39";
        public const string FdCircuitMisc40="Circuit_Misc_40";
    }
}
