/*
 * Describes one row of the DirectoryNumberAssigned view as a serializable object with 35
 * properties. Each property is bound to a column by a pair of attributes, one for the
 * Unique.Utilities reflection layer and one for NPoco, and both must name the same column. With
 * ExplicitColumns, NPoco maps only the attributed properties. The column strings are literals that
 * repeat the values in SchemaDef, so a rename needs both changed. Copy makes a shallow
 * MemberwiseClone, which is still independent of the original because every property is a value
 * type, a nullable value type or an immutable string. Query only fixes CommonQuery's type
 * argument.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.DirectoryNumberAssigned
{
    /// <summary>
    /// Describes the contents of the View:dbo.DirectoryNumberAssigned
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("DirectoryNumberAssigned")]
    [Unique.Lib.NPoco.TableName("DirectoryNumberAssigned")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {




        /// <summary>
        /// NumberPlanGUID, SetGUID, GUID, NumberPlanListingGUID, SetButtonGUID and DirLinePropsGUID
        /// are non-nullable Guid values, so each is Guid.Empty on a new instance until set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// SwitchGUID and PrimaryDirectoryLineListingGUID are the only nullable Guid properties
        /// here, so for them null, not Guid.Empty, means no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SetGUID")]
        [Unique.Lib.NPoco.Column("SetGUID")]
        public System.Guid SetGUID { get; set; }

        /// <summary>
        /// Site is text in this view, whereas the DirectoryNumberAppearances view exposes a
        /// SiteGUID instead.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public System.Guid NumberPlanListingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PrimaryDirectoryLineListingGUID")]
        [Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
        [Unique.Lib.NPoco.Column("SetButtonGUID")]
        public System.Guid SetButtonGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DirLinePropsGUID")]
        [Unique.Lib.NPoco.Column("DirLinePropsGUID")]
        public System.Guid DirLinePropsGUID { get; set; }

        /// <summary>
        /// Trouble_Priority is held as a string, so the object enforces no numeric range or format
        /// on it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Trouble_Priority")]
        [Unique.Lib.NPoco.Column("Trouble_Priority")]
        public string TroublePriority { get; set; }

        /// <summary>
        /// YearlyAuditDate and InstallDate are nullable DateTime values, read back as null when the
        /// column holds no date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Yearly_Audit_Date")]
        [Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
        public System.DateTime? YearlyAuditDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        [Unique.Lib.NPoco.Column("Install_Date")]
        public System.DateTime? InstallDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Personnel")]
        [Unique.Lib.NPoco.Column("Personnel")]
        public string Personnel { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Job_Description")]
        [Unique.Lib.NPoco.Column("Job_Description")]
        public string JobDescription { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
        [Unique.Lib.NPoco.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }

        /// <summary>
        /// Contact_Phone_Number, Alt_Number and Directory_Number are strings, so leading zeros and
        /// formatting characters are kept exactly as stored.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
        [Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Key_Word")]
        [Unique.Lib.NPoco.Column("Key_Word")]
        public string KeyWord { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Public_Display_Name")]
        [Unique.Lib.NPoco.Column("Public_Display_Name")]
        public string PublicDisplayName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Private_Display_Name")]
        [Unique.Lib.NPoco.Column("Private_Display_Name")]
        public string PrivateDisplayName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Long_Display_Name")]
        [Unique.Lib.NPoco.Column("Long_Display_Name")]
        public string LongDisplayName { get; set; }

        /// <summary>
        /// Publishing is a non-nullable byte, so it runs from 0 to 255 and is 0 on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Publishing")]
        [Unique.Lib.NPoco.Column("Publishing")]
        public byte Publishing { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Alt_Number")]
        [Unique.Lib.NPoco.Column("Alt_Number")]
        public string AltNumber { get; set; }

        /// <summary>
        /// This starts ten free-text columns, Directory_Misc_1 to Directory_Misc_10; the property
        /// names drop the underscores, as in DirectoryMisc1.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1")]
        [Unique.Lib.NPoco.Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2")]
        [Unique.Lib.NPoco.Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3")]
        [Unique.Lib.NPoco.Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4")]
        [Unique.Lib.NPoco.Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5")]
        [Unique.Lib.NPoco.Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6")]
        [Unique.Lib.NPoco.Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7")]
        [Unique.Lib.NPoco.Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8")]
        [Unique.Lib.NPoco.Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9")]
        [Unique.Lib.NPoco.Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }

        /// <summary>
        /// The two-digit suffix is spelled out in both attributes, so Directory_Misc_10 maps to
        /// DirectoryMisc10 and not to DirectoryMisc1.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10")]
        [Unique.Lib.NPoco.Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }

        /// <summary>
        /// CallAppearanceNumber and ActiveOrSuspended are nullable bytes, so each is either null or
        /// a value from 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Call_Appearance_Number")]
        [Unique.Lib.NPoco.Column("Call_Appearance_Number")]
        public byte? CallAppearanceNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended")]
        [Unique.Lib.NPoco.Column("Active_Or_Suspended")]
        public byte? ActiveOrSuspended { get; set; }


        /// <summary> Returns a new DTOBasic that has the same values in all fields as this one </summary>
        public DTOBasic Copy()
        {
            // Create a copy of this one.
            return (DTOBasic)this.MemberwiseClone();
        }

    }
    /// <summary>
    /// Query adds no members; it only names CommonQuery closed over this DTO, so callers have a
    /// query type for the view.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
