using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CiscoDirectory
{
    /// <summary>
    /// CiscoDirectory
    /// 
    /// In order to set Table/View: Get/Save/Delete/Exist, to set proper annotation: [TableOrView("Table/View Name")]
    /// In order to easily use NPoco API against DB, DTO  set explicit column with table column name annotations and [ExplicitColumns]
    ///     Column name: [Column("Column name") ] 
    ///     [ExplicitColumns]
    /// In case of Compare/Exist,GetByFieldName, to set primary key,[Primarykey("primary key")]
    /// To present column and table/view names, set SchemaDef class 
    /// </summary>

    #region DTOBasic
    [Serializable]
    [TableOrView("CiscoDirectory")]
    [TableName("CiscoDirectory")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {
        #region ValueField
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("CUCMLineGUID")]
        [Unique.Lib.NPoco.Column("CUCMLineGUID")]
        public Guid? CUCMLineGUID { get; set; }
        /// <summary>
        /// null is allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGuid")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGuid")]
        public Guid? NumberPlanListingGuid { get; set; }

        #endregion

        /// <summary>
        /// Returns a shallow copy. Every field is a value type or an immutable string, so setting a
        /// property on the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    #endregion

    #region Compare

    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, because reading a property of a null argument throws
        /// NullReferenceException. The checks stop at the first field that differs.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            // String != compares ordinally and is case-sensitive. A null value matches only
            // another null.
            if (first.DirectoryNumber != second.DirectoryNumber) return false;
            // Nullable Guid comparison: two nulls match, but a null never matches a value.
            if (first.CUCMLineGUID != second.CUCMLineGUID) return false;
            if (first.NumberPlanListingGuid != second.NumberPlanListingGuid) return false;


            // Only the fields checked above count. A column added to DTOBasic needs its own check
            // here, or rows that differ in it will be reported as matching.
            return true;
        }
    }

    #endregion

    #region Query NO Schema
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// To support instance Table Query
        /// var Q = Query.GetHelper();
        /// EX) To support instance object field, Query.GetType (commend executor,data command) ,Query.instanceData (instance fields for commad executor)
        /// var Q = Query.GetHelper(), Dim p As Query.GetType=Q.instanceData , e As Query.GetType.instanceData = Q.instanceData.instanceData
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call builds a new helper, so callers never share one instance through this
            // method.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
