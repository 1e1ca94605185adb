using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.GlobalSearchProfile
{
    #region View SchemaDef
    /// <summary>
    /// Fields name in docs
    /// </summary>
    #endregion
    public class SchemaDef
    {
        #region View Name
        /// <summary>
        /// The View Name
        /// </summary>
        #endregion
    	public const string TableOrViewName = "GlobalSearchProfile";

        #region View Columns
        /// <summary>
        /// Primary Key
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// [NVARCHAR(20), Nullable]
        /// </summary>
        public const string FdSolrCategory = "SolrCategory";
        /// <summary>
        /// [NVARCHAR(20), Nullable]
        /// </summary>
        public const string FdPrimarySearchFieldProfileName = "PrimarySearchField_Profile_Name";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldDescription = "SecondarySearchField_Description";

        #endregion

    }

    /// <summary>
    /// Builds column names for the GlobalSearchProfile view from SchemaDef. It holds no state, so a
    /// single instance can be shared.
    /// </summary>
    public class SchemaName
    {
        #region Schema Name
        /// <summary>
        /// Table or View Name
        /// </summary>
        #endregion
        public string TableOrViewName()
        {
            // This must match SchemaDef.TableOrViewName, which the DTO attributes use. If only one
            // of them is changed, qualified names would point at a different view from the one
            // NPoco maps.
            return "GlobalSearchProfile";
        }
		#region SchemaName Columns
		/// <summary>
		/// Primary Key
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
		    // Unqualified, this returns "GUID". Qualified, it returns "GlobalSearchProfile.GUID",
		    // with only a dot between the two and no quoting.
		    string name = SchemaDef.FdGUID;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public string FnSolrCategory(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSolrCategory;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public string FnPrimarySearchFieldProfileName(bool includeTableName = false)
		{
		    // When qualified, this gives "GlobalSearchProfile.PrimarySearchField_Profile_Name".
		    string name = SchemaDef.FdPrimarySearchFieldProfileName;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldDescription(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSecondarySearchFieldDescription;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		#endregion

	}

    #region View DTOBasic
    /// <summary>
    /// Collection set DTO field
    /// </summary>
    #endregion
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
    {
        #region Table Fields
        /// <summary>Primary Key</summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
		/// <summary>[NVARCHAR(20), Nullable]</summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSolrCategory)]
        [Column(SchemaDef.FdSolrCategory)]
        public string SolrCategory { get; set; }
        /// <summary>[NVARCHAR(20), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimarySearchFieldProfileName)]
        [Column(SchemaDef.FdPrimarySearchFieldProfileName)]
        public string PrimarySearchFieldProfileName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldDescription)]
        [Column(SchemaDef.FdSecondarySearchFieldDescription)]
        public string SecondarySearchFieldDescription { get; set; }
		#endregion

		#region Copy
		/// <summary>
		/// Copy DTO defined (leave pointers point to old object)
		/// </summary>
		public DTOBasic Copy()
		{
			// Shallow copy: GUID is copied as a value, and the three string properties cannot be
			// changed in place, so the copy and the original can be edited separately.
			return (DTOBasic)MemberwiseClone();
		}
		#endregion
	}
	#region View Query
	/// <summary>
	/// Query object for the View
	/// </summary>
	#endregion
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}
}
