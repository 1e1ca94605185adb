/*
 * Describes the GlobalSearchGeneralTask table or view. SchemaDef and SchemaName give its three
 * column names, as constants and as strings that can be table-qualified. DTOBasic is the row type
 * whose properties map onto those columns through paired Column attributes.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.GlobalSearchGeneralTask
{
    #region SchemaDef

	public class SchemaDef
	{

		/// <summary>
		/// The name of the table or view that this view is based
		/// </summary>
		public const String TableOrViewName = "GlobalSearchGeneralTask";
		
		/// <summary>
		/// The name for the GUID field
		/// </summary>
		public const String FdGUID = "GUID";
		
		/// <summary>
		/// The name for the SolrCategory field
		/// </summary>
		public const String FdSolrCategory = "SolrCategory";
		
		/// <summary>
		/// The name for the PrimarySearchField_Task_Name field
		/// </summary>
		public const String FdPrimarySearchFieldTaskName = "PrimarySearchField_Task_Name";
	}
    #endregion // SchemaDef

    #region SchemaName

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "GlobalSearchGeneralTask";
        }

        /// <summary>
        /// FnGUID(true) returns "GlobalSearchGeneralTask.GUID"; the prefix here is this view's own
        /// name.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";

            if (includeTableName)
            {
                result = $"GlobalSearchGeneralTask.{result}";
            }
            return result;
        }

        public string FnSolrCategory(bool includeTableName = false)
        {
            string result = "SolrCategory";

            if (includeTableName)
            {
                result = $"GlobalSearchGeneralTask.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "PrimarySearchField_Task_Name", keeping the underscores that the method name
        /// leaves out.
        /// </summary>
        public string FnPrimarySearchFieldTaskName(bool includeTableName = false)
        {
            string result = "PrimarySearchField_Task_Name";

            if (includeTableName)
            {
                result = $"GlobalSearchGeneralTask.{result}";
            }
            return result;
        }
    }

    #endregion // SchemaName

    #region DTOBasic

    /// <summary>
    /// Each property carries two Column attributes from different namespaces. One takes a literal
    /// and the other takes the matching SchemaDef constant, and both hold the same name, so
    /// renaming a column means changing both. TableOrView and TableName both name
    /// "GlobalSearchGeneralTask" as well.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchGeneralTask")]
    [TableName("GlobalSearchGeneralTask")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region GUID
        [Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }
        #endregion // GUID

        #region SolrCategory
        [Unique.Utilities.DTO.Reflection.Column("SolrCategory"), Unique.Lib.NPoco.Column(SchemaDef.FdSolrCategory)]
        public string SolrCategory { get; set; }
        #endregion // SolrCategory

        #region PrimarySearchField_Task_Name
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Task_Name"), Unique.Lib.NPoco.Column(SchemaDef.FdPrimarySearchFieldTaskName)]
        public string PrimarySearchFieldTaskName { get; set; }
        #endregion // PrimarySearchField_Task_Name

        /// <summary> Make a shallow copy of data into another object </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies the fields directly. They are a Guid and strings, which are
            // immutable, so setting a property on the copy leaves the original unchanged.
            return (DTOBasic)MemberwiseClone();
        }
	}
	#endregion // DTOBasic
}
