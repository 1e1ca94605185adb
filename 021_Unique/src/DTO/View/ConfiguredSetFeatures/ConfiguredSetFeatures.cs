/*
 * Describes the ConfiguredSetFeatures view in three ways. SchemaDef gives its column names as
 * constants. SchemaName returns the same names from instance methods and can prefix them with the
 * view name. DTOBasic is the row object that the mapping layers fill from those columns. Query
 * binds the shared CoreBase query type to DTOBasic, so this view is queried through that one type.
 */
using System;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;

namespace Unique.DTO.View.ConfiguredSetFeatures
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ConfiguredSetFeatures";
		public const string FdSwitchFeatureGUID = "SwitchFeatureGUID";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdPortName = "Port_Name";
	}
	/// <summary>
	/// Each method returns the same text as the matching SchemaDef constant. The two spellings are
	/// written out separately and must be kept in step when a column changes.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
        {
            return "ConfiguredSetFeatures";
        }

		/// <summary>
		/// With includeTableName true the name is qualified: FnSwitchFeatureGUID(true) returns
		/// "ConfiguredSetFeatures.SwitchFeatureGUID", while false or omitted returns
		/// "SwitchFeatureGUID". Every Fn method below builds its name the same way.
		/// </summary>
		public string FnSwitchFeatureGUID(bool includeTableName = false)
		{
		    string ret = "SwitchFeatureGUID";
			if(includeTableName)
			{
				ret = "ConfiguredSetFeatures." + ret;
			}
			return ret;
		}

		public string FnGUID(bool includeTableName = false)
		{
		    string ret = "GUID";
			if(includeTableName)
			{
				ret = "ConfiguredSetFeatures." + ret;
			}
			return ret;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
		    string ret = "SiteGUID";
			if(includeTableName)
			{
				ret = "ConfiguredSetFeatures." + ret;
			}
			return ret;
		}

		public string FnSwitchGUID(bool includeTableName = false)
		{
		    string ret = "SwitchGUID";
			if(includeTableName)
			{
				ret = "ConfiguredSetFeatures." + ret;
			}
			return ret;
		}

		public string FnDirectoryNumber(bool includeTableName = false)
		{
		    string ret = "Directory_Number";
			if(includeTableName)
			{
				ret = "ConfiguredSetFeatures." + ret;
			}
			return ret;
		}

		public string FnPortName(bool includeTableName = false)
		{
		    string ret = "Port_Name";
			if(includeTableName)
			{
				ret = "ConfiguredSetFeatures." + ret;
			}
			return ret;
		}
	}

    /// <summary>
    /// Each property carries two Column attributes, one for the NPoco-based data layer and one for
    /// the reflection utilities, and both must name the same column. Because of ExplicitColumns, a
    /// property without the NPoco Column attribute is left out of the mapping.
    /// </summary>
    [Serializable]
    [TableOrView("ConfiguredSetFeatures")]
    [TableName("ConfiguredSetFeatures")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
		
		[Unique.Lib.NPoco.Column("SwitchFeatureGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchFeatureGUID")]
		public System.Guid SwitchFeatureGUID { get; set; }

		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		public System.Guid SiteGUID { get; set; }

		/// <summary>
		/// SwitchGUID is the only nullable Guid in this DTO, so a NULL in that column can be held.
		/// SwitchFeatureGUID, GUID and SiteGUID cannot hold NULL.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		public System.Nullable<System.Guid> SwitchGUID { get; set; }

		[Unique.Lib.NPoco.Column("Directory_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }

		[Unique.Lib.NPoco.Column("Port_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		public string PortName { get; set; }

		#pragma warning disable HAA0101 // Array allocation for params parameter
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a Guid, a nullable Guid or an
		/// immutable string, so setting a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Empty subclass that only fixes CommonQuery's type argument to DTOBasic.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
