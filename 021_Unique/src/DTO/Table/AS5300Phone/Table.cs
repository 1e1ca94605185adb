/*
 * Defines the AS5300Phone row object, a column-by-column equality check and a query entry point.
 * DTOBasic maps each property to a SchemaDef column through two parallel attribute sets, one from
 * the reflection utilities and one from NPoco. Compare.IsMatch tests two rows for equal values in
 * every column. Query.GetHelper pairs DTOBasic with SchemaName for generic table queries.
 */
using System;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Linq.Expressions;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AS5300Phone  {
	/// <summary>
	/// The table name, NPoco table name and primary key all come from SchemaDef, so changing a
	/// constant there changes the mapping without touching this class.
	/// </summary>
	[System.Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {

		#region Row Data

		/// <summary>
		/// GUID is marked as the primary key for both the reflection helpers and NPoco, and the
		/// class-level PrimaryKey attribute names the same column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID  { get; set; }

        /// <summary>
        /// Each property carries a reflection Column and an NPoco Column with the same constant. A
        /// new column needs both attributes, plus a SchemaDef constant and a check in IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdDomain)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDomain)]
        public string Domain  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdType)]
        public string Type  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdUserDirectoryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserDirectoryNumber)]
        public string UserDirectoryNumber  { get; set; }

        /// <summary>
        /// Nullable, unlike SwitchGUID, so a row can hold no number-plan listing; IsMatch treats
        /// two nulls as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdNumberPlanListingGuid)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNumberPlanListingGuid)]
        public Guid? NumberPlanListingGuid  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdFirstName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
        public string FirstName  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdLastName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
        public string LastName  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdEMailAddress)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEMailAddress)]
        public string EMailAddress  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdAS5300Port)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Port)]
        public string AS5300Port  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdAS5300CallPickupGroup)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300CallPickupGroup)]
        public string AS5300CallPickupGroup  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdAS5300Misc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc1)]
        public string AS5300Misc1  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdAS5300Misc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc2)]
        public string AS5300Misc2  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdAS5300Misc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc3)]
        public string AS5300Misc3  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdAS5300Misc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc4)]
        public string AS5300Misc4  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdAS5300Misc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300Misc5)]
        public string AS5300Misc5  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID  { get; set; }

        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID  { get; set; }

        /// <summary>
        /// Stored as a byte, so the range is 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdPublishing)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPublishing)]
        public byte Publishing  { get; set; }
        



		#endregion Row Data

		/// <summary>
		/// Makes a shallow copy through MemberwiseClone. Every property is a value type or a
		/// string, so setting a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing column and returns true only if all nineteen match.
        /// Strings compare by value and are case-sensitive, so "Smith" and "smith" differ, and null
        /// differs from "". A null argument throws NullReferenceException on the first comparison.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID !=  second.GUID) return false;
			if (first.SwitchGUID !=  second.SwitchGUID) return false;
			if (first.Domain !=  second.Domain) return false;
			if (first.Type !=  second.Type) return false;
			if (first.UserDirectoryNumber !=  second.UserDirectoryNumber) return false;
			if (first.NumberPlanListingGuid !=  second.NumberPlanListingGuid) return false;
			if (first.FirstName !=  second.FirstName) return false;
			if (first.LastName !=  second.LastName) return false;
			if (first.EMailAddress !=  second.EMailAddress) return false;
			if (first.AS5300Port !=  second.AS5300Port) return false;
			if (first.AS5300CallPickupGroup !=  second.AS5300CallPickupGroup) return false;
			if (first.AS5300Misc1 !=  second.AS5300Misc1) return false;
			if (first.AS5300Misc2 !=  second.AS5300Misc2) return false;
			if (first.AS5300Misc3 !=  second.AS5300Misc3) return false;
			if (first.AS5300Misc4 !=  second.AS5300Misc4) return false;
			if (first.AS5300Misc5 !=  second.AS5300Misc5) return false;
			// Compares nullable Guids, so null against Guid.Empty counts as a difference.
			if (first.SiteGUID !=  second.SiteGUID) return false;
			if (first.OrganizationGUID !=  second.OrganizationGUID) return false;
			if (first.Publishing !=  second.Publishing) return false;

			return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper on each call. It is typed on SchemaName, not SchemaCustom, so the
        /// billed-assignment members are not part of its schema type.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
