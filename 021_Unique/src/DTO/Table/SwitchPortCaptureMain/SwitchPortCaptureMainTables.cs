/*
 * Describes the SwitchPortCaptureMain table. SchemaDef and SchemaName give its column names as
 * constants and as strings that can carry the table name. DTOBasic is the row object, mapped by
 * both the reflection attributes and the NPoco attributes. Compare tests two rows field by field,
 * and Query hands out a query helper typed to DTOBasic and SchemaName. Each column name is
 * repeated in both attribute sets, so the two sets must be kept in step.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;								  

namespace Unique.DTO.Table.SwitchPortCaptureMain
{
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchPortCaptureMain";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdRequestGUID = "RequestGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchPortCaptureMain";
		}

		public string FnGUID(bool includeTableName = false)
		{
			string str = "GUID";
			if (includeTableName)
			{
				str = "SwitchPortCaptureMain." + str;
			}
			return str;
		}

		public string FnSwitchGUID(bool includeTableName = false)
		{
			string str = "SwitchGUID";
			if (includeTableName)
			{
				str = "SwitchPortCaptureMain." + str;
			}
			return str;
		}

		public string FnRequestGUID(bool includeTableName = false)
		{
			string str = "RequestGUID";
			if (includeTableName)
			{
				str = "SwitchPortCaptureMain." + str;
			}
			return str;
		}
	}

	/// <summary>
	/// SwitchGUID, not GUID, is the key in both attribute sets, so lookups by key use the switch
	/// id. With ExplicitColumns, NPoco maps only the properties that carry its Column attribute.
	/// </summary>
	[Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchPortCaptureMain")]
    [Unique.Lib.NPoco.TableName("SwitchPortCaptureMain")]
	[Unique.Lib.NPoco.PrimaryKey("SwitchGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
        #region Members
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] 
		public Guid GUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")] 
		public Guid SwitchGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("RequestGUID")]
        [Unique.Lib.NPoco.Column("RequestGUID")] 
		public Guid RequestGUID { get; set; }
        #endregion
        public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
    
    public class Compare
	{
		/// <summary>
		/// Both arguments must be non-null, because each property is read without a check. The
		/// method returns false at the first Guid that differs.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID  ) return false;
			if (first.SwitchGUID != second.SwitchGUID  ) return false;
			if (first.RequestGUID != second.RequestGUID  ) return false;
			return true;
		}
    }

	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
