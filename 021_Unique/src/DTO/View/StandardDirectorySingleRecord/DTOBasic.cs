using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.StandardDirectorySingleRecord
{
    /// <summary>
    /// Column names of the StandardDirectorySingleRecord view as constants. They must match the
    /// Column and ColumnAttribute strings on DTOBasic exactly. Being const, they are compiled into
    /// callers, so a renamed column reaches other assemblies only when those are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardDirectorySingleRecord";

        #region Field Constants
        public const string FdGUID = "GUID";
        public const string FdStandardDirectoryNumber = "Standard_Directory_Number";
        /// <summary>
        /// The key columns NumberPlanGUID, NumberPlanListingGUID, SiteGUID and OrganizationGUID
        /// have no underscores, unlike the descriptive columns. Each string must follow the view's
        /// real column name, not a naming pattern.
        /// </summary>
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdNumberPlanListing = "Number_Plan_Listing";
        public const string FdSiteGUID = "SiteGUID";
        /// <summary>
        /// On DTOBasic, OrganizationGUID is described as the organization building value, so the
        /// column name and its meaning differ.
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// The five miscellaneous columns are separate numbered columns. Each one is reached
        /// through its own constant, since no indexed access exists.
        /// </summary>
        public const string FdStandardDirectoryMiscellaneous1 = "Standard_Directory_Miscellaneous_1";
        public const string FdStandardDirectoryMiscellaneous2 = "Standard_Directory_Miscellaneous_2";
        public const string FdStandardDirectoryMiscellaneous3 = "Standard_Directory_Miscellaneous_3";
        public const string FdStandardDirectoryMiscellaneous4 = "Standard_Directory_Miscellaneous_4";
        public const string FdStandardDirectoryMiscellaneous5 = "Standard_Directory_Miscellaneous_5";
        #endregion
    }

    /// <summary>
    /// Instance counterpart of SchemaDef. With includeTableName the result is qualified, for
    /// example FnNumberPlanListing(true) gives "StandardDirectorySingleRecord.Number_Plan_Listing".
    /// The prefix literal is repeated in every method and must be kept equal to TableOrViewName().
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "StandardDirectorySingleRecord"; }

        #region Field Functions
        public string FnGUID(bool includeTableName = false) { string retVal = "GUID"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnStandardDirectoryNumber(bool includeTableName = false) { string retVal = "Standard_Directory_Number"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnNumberPlanGUID(bool includeTableName = false) { string retVal = "NumberPlanGUID"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnNumberPlanListingGUID(bool includeTableName = false) { string retVal = "NumberPlanListingGUID"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnNumberPlanListing(bool includeTableName = false) { string retVal = "Number_Plan_Listing"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnSiteGUID(bool includeTableName = false) { string retVal = "SiteGUID"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnOrganizationGUID(bool includeTableName = false) { string retVal = "OrganizationGUID"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnStandardDirectoryMiscellaneous1(bool includeTableName = false) { string retVal = "Standard_Directory_Miscellaneous_1"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnStandardDirectoryMiscellaneous2(bool includeTableName = false) { string retVal = "Standard_Directory_Miscellaneous_2"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnStandardDirectoryMiscellaneous3(bool includeTableName = false) { string retVal = "Standard_Directory_Miscellaneous_3"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnStandardDirectoryMiscellaneous4(bool includeTableName = false) { string retVal = "Standard_Directory_Miscellaneous_4"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        public string FnStandardDirectoryMiscellaneous5(bool includeTableName = false) { string retVal = "Standard_Directory_Miscellaneous_5"; if (includeTableName) { retVal = "StandardDirectorySingleRecord." + retVal; } return retVal; }
        #endregion
    }

    /// <summary>
    /// Full record for one standard directory number: its plan, plan listing, site, organization
    /// and five user-defined miscellaneous fields. All four key properties are nullable Guids, so a
    /// caller must check HasValue before using one as a key. Column and ColumnAttribute must carry
    /// the same name on every property for both mappers to agree.
    /// </summary>
    [Serializable]
    [TableOrView("StandardDirectorySingleRecord")]  //Reflection
    [TableName("StandardDirectorySingleRecord")] //NPoco
    [ExplicitColumns] //NPoco
    public class DTOBasic : IDTOBase, GUIDField
    {
        ///<summary>
        ///A unique 128-bit number that the application uses to identify each record in the database..
        ///</summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// A unique 32-digit number that identifies a standard directory record within the system.
        /// </summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Number")]
        public string StandardDirectoryNumber { get; set; }

        /// <summary>
        /// The FK to the Standard Directory Number Assignment Plan ID group of four-digit numbers that are assigned to telephone numbers logically, to better manage and designate the numbers.
        /// </summary>
        [Unique.Lib.NPoco.Column("NumberPlanGUID")]
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
        public Guid? NumberPlanGUID { get; set; }

        /// <summary>
        /// The FK to the Standard Directory Number Assignment Plan Listing ID directory number format for a telephone directory listed in a sequentail, or odd or even format.
        /// </summary>
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { get; set; }

        /// <summary>
        /// The telephone number listing entry for the Standard Directory Number Assignment Plan ID and Listing ID.
        /// </summary>
        [Unique.Lib.NPoco.Column("Number_Plan_Listing")]
        [Unique.Utilities.DTO.Reflection.Column("Number_Plan_Listing")]
        public string NumberPlanListing { get; set; }

        /// <summary>
        /// The FK to the organization site value to use to display the directory number. For example, A ring down line may have an organization site value equal to the location of the security guard’s office.Example: Main Campus, South Drive.
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// The FK to the organization building value to use to display the directory number. For example, a ring down line may have an organization building value equal to the building containing the security guard’s office.
        /// </summary>
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// This is an extended field that is populated by the user to add federal telephone number attributes to the Standard Directory Number. For example, FTN and Category Code.
        /// </summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_1")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_1")]
        public string StandardDirectoryMiscellaneous1 { get; set; }

        /// <summary>
        /// This is an extended field that is populated by the user to add federal telephone number attributes to the Standard Directory Number. For example, FTN and Category Code.
        /// </summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_2")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_2")]
        public string StandardDirectoryMiscellaneous2 { get; set; }

        /// <summary>
        /// This is an extended field that is populated by the user to add federal telephone number attributes to the Standard Directory Number. For example, FTN and Category Code.
        /// </summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_3")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_3")]
        public string StandardDirectoryMiscellaneous3 { get; set; }

        /// <summary>
        /// This is an extended field that is populated by the user to add federal telephone number attributes to the Standard Directory Number. For example, FTN and Category Code.
        /// </summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_4")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_4")]
        public string StandardDirectoryMiscellaneous4 { get; set; }

        /// <summary>
        /// This is an extended field that is populated by the user to add federal telephone number attributes to the Standard Directory Number. For example, FTN and Category Code.
        /// </summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_5")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_5")]
        public string StandardDirectoryMiscellaneous5 { get; set; }

        public DTOBasic Copy()
        {
            // Shallow copy. It is enough because the properties are strings and nullable Guids,
            // neither of which can be changed in place.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query type tied to this DTO. It has no members of its own.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
