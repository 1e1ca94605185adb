/*
 * Maps the SwitchReports_EWSD_RemoteDN table, a list of SwitchGUID, NPA, DN and DEST values.
 * SchemaDef and SchemaName expose the four column names, and DTOBasic is the mapped row. Compare
 * matches two rows on all four columns, and Query returns a helper typed to DTOBasic and
 * SchemaName.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;								 

namespace Unique.DTO.Table.SwitchReportsEWSDRemoteDN
{
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchReports_EWSD_RemoteDN";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdNPA = "NPA";
		public const string FdDN = "DN";
		public const string FdDEST = "DEST";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchReports_EWSD_RemoteDN";
		}

		/// <summary>
		/// Returns "SwitchGUID", or "SwitchReports_EWSD_RemoteDN.SwitchGUID" when includeTableName
		/// is true. The other Fn methods follow the same pattern.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string str = "SwitchGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_RemoteDN." + str;
			}
			return str;
		}

		public string FnNPA(bool includeTableName = false)
		{
			string str = "NPA";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_RemoteDN." + str;
			}
			return str;
		}

		public string FnDN(bool includeTableName = false)
		{
			string str = "DN";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_RemoteDN." + str;
			}
			return str;
		}

		public string FnDEST(bool includeTableName = false)
		{
			string str = "DEST";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_RemoteDN." + str;
			}
			return str;
		}
	}

	/// <summary>
	/// Neither the reflection attributes nor the NPoco attributes mark any property as a key, so
	/// code that needs a key cannot take one from this class.
	/// </summary>
	[Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchReports_EWSD_RemoteDN")]
    [Unique.Lib.NPoco.TableName("SwitchReports_EWSD_RemoteDN")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
        #region Members
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")] 
		public Guid SwitchGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("NPA")]
        [Unique.Lib.NPoco.Column("NPA")] 
		public String NPA { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("DN")]
        [Unique.Lib.NPoco.Column("DN")] 
		public String DN { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("DEST")]
        [Unique.Lib.NPoco.Column("DEST")] 
		public String DEST { get; set; }
        #endregion
        /// <summary>
        /// A shallow copy is enough to keep the two objects apart here, because the only fields are
        /// a Guid and immutable strings.
        /// </summary>
        public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
    
    public class Compare
	{
		/// <summary>
		/// Both rows must be non-null. The three strings compare ordinally and case-sensitively,
		/// and two nulls count as equal.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.SwitchGUID != second.SwitchGUID  ) return false;
			if (first.NPA != second.NPA  ) return false;
			if (first.DN != second.DN  ) return false;
			if (first.DEST != second.DEST  ) return false;
			return true;
		}
    }
    
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
