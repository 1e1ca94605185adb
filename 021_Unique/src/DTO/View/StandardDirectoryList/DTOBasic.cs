using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.StandardDirectoryList
{
    /// <summary>
    /// Column names of the StandardDirectoryList view, which lists directory numbers with their
    /// plan name and plan listing. The values must equal DTOBasic's attribute strings, and as
    /// constants they are compiled into callers.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardDirectoryList";

        #region Field Constants
        public const string FdGUID = "GUID";
        public const string FdStandardDirectoryNumber = "Standard_Directory_Number";
        /// <summary>
        /// Of these views, only this one carries the plan name. StandardDirectorySingleRecord
        /// carries NumberPlanGUID instead.
        /// </summary>
        public const string FdNumberPlanName = "Number_Plan_Name";
        public const string FdNumberPlanListing = "Number_Plan_Listing";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        #endregion
    }

    /// <summary>
    /// Instance helpers. For example, FnNumberPlanName(true) gives
    /// "StandardDirectoryList.Number_Plan_Name". The view name is repeated in each method.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "StandardDirectoryList"; }

        #region Field Functions
        public string FnGUID(bool includeTableName = false) { string retVal = "GUID"; if (includeTableName) { retVal = "StandardDirectoryList." + retVal; } return retVal; }
        public string FnStandardDirectoryNumber(bool includeTableName = false) { string retVal = "Standard_Directory_Number"; if (includeTableName) { retVal = "StandardDirectoryList." + retVal; } return retVal; }
        public string FnNumberPlanName(bool includeTableName = false) { string retVal = "Number_Plan_Name"; if (includeTableName) { retVal = "StandardDirectoryList." + retVal; } return retVal; }
        public string FnNumberPlanListing(bool includeTableName = false) { string retVal = "Number_Plan_Listing"; if (includeTableName) { retVal = "StandardDirectoryList." + retVal; } return retVal; }
        public string FnNumberPlanListingGUID(bool includeTableName = false) { string retVal = "NumberPlanListingGUID"; if (includeTableName) { retVal = "StandardDirectoryList." + retVal; } return retVal; }
        #endregion
    }

    /// <summary>
    /// One row of the directory number list. NumberPlanListingGUID is nullable, so a row can lack a
    /// plan listing. Both column attributes on each property must name the same column.
    /// </summary>
    [Serializable]
    [TableOrView("StandardDirectoryList")]  //Reflection
    [TableName("StandardDirectoryList")] //NPoco
    [ExplicitColumns] //NPoco
    public class DTOBasic : IDTOBase, GUIDField
    {
        ///<summary>
        ///A unique 128-bit number that the application uses to identify each record in the database.
        ///</summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        ///A unique 32-digit number that identifies a standard directory record within the system.
        ///</summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Number")]
        public string StandardDirectoryNumber { get; set; }

        ///<summary>
        ///The name of the number plan.  Example:  xx01 – Sales Numbers.
        ///</summary>
        [Unique.Lib.NPoco.Column("Number_Plan_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Number_Plan_Name")]
        public string NumberPlanName { get; set; }

        ///<summary>
        ///The telephone number listing entry for the Standard Directory Number Assignment Plan ID and Listing ID.
        ///</summary>
        [Unique.Lib.NPoco.Column("Number_Plan_Listing")]
        [Unique.Utilities.DTO.Reflection.Column("Number_Plan_Listing")]
        public string NumberPlanListing { get; set; }

        ///<summary>
        ///The FK to the Standard Directory Number Assignment Plan Listing ID directory number format for a telephone directory listed in a sequentail, or odd or even format.
        ///</summary>
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { get; set; }

        public DTOBasic Copy()
        {
            // Shallow copy. It is independent because the properties are strings and Guids.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
