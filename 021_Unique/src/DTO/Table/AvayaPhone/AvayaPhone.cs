using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AvayaPhone
{
	public partial class SchemaDef
	{
		/// <summary>
		/// AvayaPhone{AVAYA_PHONE}
		/// </summary>
		public const string TableOrViewName = "AvayaPhone";
		/// <summary>
		/// FdGUID
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// FdSwitchGuid
		/// </summary>
		public const string FdSwitchGuid = "SwitchGuid";
		/// <summary>
		/// FdPortGuid
		/// </summary>
		public const string FdPortGuid = "PortGuid";
		/// <summary>
		/// FdStandardSetGuid
		/// </summary>
		public const string FdStandardSetGuid = "StandardSetGuid";
		/// <summary>
		/// FdAvayaSipUserGuid
		/// </summary>
		public const string FdAvayaSipUserGuid = "AvayaSipUserGuid";
		/// <summary>
		/// FdName
		/// </summary>
		public const string FdName = "Name";
		/// <summary>
		/// FdCos
		/// </summary>
		public const string FdCos = "Cos";
		/// <summary>
		/// FdCor
		/// </summary>
		public const string FdCor = "Cor";
		/// <summary>
		/// FdCoveragePath1
		/// </summary>
		public const string FdCoveragePath1 = "Coverage_Path_1";
		/// <summary>
		/// FdCoveragePath2
		/// </summary>
		public const string FdCoveragePath2 = "Coverage_Path_2";
		/// <summary>
		/// FdBCC
		/// </summary>
		public const string FdBCC = "BCC";
		/// <summary>
		/// FdTN
		/// </summary>
		public const string FdTN = "TN";
		/// <summary>
		/// FdVoicemail
		/// </summary>
		public const string FdVoicemail = "Voicemail";
		/// <summary>
		/// FdSyncStatus
		/// </summary>
		public const string FdSyncStatus = "Sync_Status";
		/// <summary>
		/// FdSyncDate
		/// </summary>
		public const string FdSyncDate = "Sync_Date";
		/// <summary>
		/// FdPrimaryExtension
		/// </summary>
		public const string FdPrimaryExtension = "Primary_Extension";
	}

	/// <summary>
	/// These column strings repeat SchemaDef and the column attributes on DTOBasic. A rename must
	/// change all three places, or names built here will not match the mapped columns.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Get Name String For Table Or View
		/// </summary>
		/// <returns></returns>
		public string TableOrViewName()
		{
			// Must equal SchemaDef.TableOrViewName and the table attributes on DTOBasic, because
			// every qualified name below is built from this value.
			return "AvayaPhone";
		}
		/// <summary>
		/// Get Field Name String For GUID
		/// </summary>
		/// <returns></returns>
		public string FnGUID(bool includeTableName = false)
		{
			// With includeTableName the result is "AvayaPhone.GUID". The parts are joined with a
			// plain dot and are neither quoted nor bracketed.
			string colName = "GUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For SwitchGuid
		/// </summary>
		/// <returns></returns>
		public string FnSwitchGuid(bool includeTableName = false)
		{
			string colName = "SwitchGuid";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For PortGuid
		/// </summary>
		/// <returns></returns>
		public string FnPortGuid(bool includeTableName = false)
		{
			string colName = "PortGuid";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For StandardSetGuid
		/// </summary>
		/// <returns></returns>
		public string FnStandardSetGuid(bool includeTableName = false)
		{
			string colName = "StandardSetGuid";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For AvayaSipUserGuid
		/// </summary>
		/// <returns></returns>
		public string FnAvayaSipUserGuid(bool includeTableName = false)
		{
			string colName = "AvayaSipUserGuid";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For Name
		/// </summary>
		/// <returns></returns>
		public string FnName(bool includeTableName = false)
		{
			string colName = "Name";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For Cos
		/// </summary>
		/// <returns></returns>
		public string FnCos(bool includeTableName = false)
		{
			string colName = "Cos";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For Cor
		/// </summary>
		/// <returns></returns>
		public string FnCor(bool includeTableName = false)
		{
			string colName = "Cor";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For CoveragePath1
		/// </summary>
		/// <returns></returns>
		public string FnCoveragePath1(bool includeTableName = false)
		{
			// The column is "Coverage_Path_1" but the property is CoveragePath1, so SQL must be
			// built from this method or the constant, not from the property name.
			string colName = "Coverage_Path_1";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For CoveragePath2
		/// </summary>
		/// <returns></returns>
		public string FnCoveragePath2(bool includeTableName = false)
		{
			string colName = "Coverage_Path_2";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For BCC
		/// </summary>
		/// <returns></returns>
		public string FnBCC(bool includeTableName = false)
		{
			string colName = "BCC";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For TN
		/// </summary>
		/// <returns></returns>
		public string FnTN(bool includeTableName = false)
		{
			string colName = "TN";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For Voicemail
		/// </summary>
		/// <returns></returns>
		public string FnVoicemail(bool includeTableName = false)
		{
			string colName = "Voicemail";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For SyncStatus
		/// </summary>
		/// <returns></returns>
		public string FnSyncStatus(bool includeTableName = false)
		{
			string colName = "Sync_Status";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For SyncDate
		/// </summary>
		/// <returns></returns>
		public string FnSyncDate(bool includeTableName = false)
		{
			string colName = "Sync_Date";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For PrimaryExtension
		/// </summary>
		/// <returns></returns>
		public string FnPrimaryExtension(bool includeTableName = false)
		{
			string colName = "Primary_Extension";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
	}


	/// <summary>
	/// With explicit columns, only properties that carry a column attribute are mapped. A new
	/// property needs both column attributes, a SchemaDef constant and a SchemaName method. GUID is
	/// the only key column.
	/// </summary>
	[Serializable]
	[TableOrView("AvayaPhone")]
	[Lib.NPoco.TableName("AvayaPhone")]
	[Lib.NPoco.PrimaryKey("GUID")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		#region Persistent Properties : AvayaPhone

		/// <summary>
		///  GUID
		/// </summary>
		[Column("GUID"), PrimaryKey]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID
		{
			 get;
			 set;
		}

		/// <summary>
		///  SwitchGuid
		/// </summary>
		[Column("SwitchGuid")]
		[Unique.Lib.NPoco.Column("SwitchGuid")]
		public System.Guid SwitchGuid
		{
			 get;
			 set;
		}

		/// <summary>
		///  PortGuid
		/// </summary>
		[Column("PortGuid")]
		[Unique.Lib.NPoco.Column("PortGuid")]
		public System.Guid PortGuid
		{
			 get;
			 set;
		}

		/// <summary>
		///  StandardSetGuid
		/// </summary>
		[Column("StandardSetGuid")]
		[Unique.Lib.NPoco.Column("StandardSetGuid")]
		public System.Guid StandardSetGuid
		{
			 get;
			 set;
		}

		/// <summary>
		///  AvayaSipUserGuid
		/// </summary>
		[Column("AvayaSipUserGuid")]
		[Unique.Lib.NPoco.Column("AvayaSipUserGuid")]
		public System.Guid? AvayaSipUserGuid
		{
			 get;
			 set;
		}

		/// <summary>
		///  Name
		/// </summary>
		[Column("Name")]
		[Unique.Lib.NPoco.Column("Name")]
		public string Name
		{
			 get;
			 set;
		}

		/// <summary>
		///  Cos
		/// </summary>
		[Column("Cos")]
		[Unique.Lib.NPoco.Column("Cos")]
		public short? Cos
		{
			 get;
			 set;
		}

		/// <summary>
		///  Cor
		/// </summary>
		[Column("Cor")]
		[Unique.Lib.NPoco.Column("Cor")]
		public short? Cor
		{
			 get;
			 set;
		}

		/// <summary>
		///  CoveragePath1
		/// </summary>
		[Column("Coverage_Path_1")]
		[Unique.Lib.NPoco.Column("Coverage_Path_1")]
		public short? CoveragePath1
		{
			 get;
			 set;
		}

		/// <summary>
		///  CoveragePath2
		/// </summary>
		[Column("Coverage_Path_2")]
		[Unique.Lib.NPoco.Column("Coverage_Path_2")]
		public short? CoveragePath2
		{
			 get;
			 set;
		}

		/// <summary>
		///  BCC
		/// </summary>
		[Column("BCC")]
		[Unique.Lib.NPoco.Column("BCC")]
		public short? BCC
		{
			 get;
			 set;
		}

		/// <summary>
		///  TN
		/// </summary>
		[Column("TN")]
		[Unique.Lib.NPoco.Column("TN")]
		public short? TN
		{
			 get;
			 set;
		}

		/// <summary>
		///  Voicemail
		/// </summary>
		[Column("Voicemail")]
		[Unique.Lib.NPoco.Column("Voicemail")]
		public string Voicemail
		{
			 get;
			 set;
		}

		/// <summary>
		///  SyncStatus
		/// </summary>
		[Column("Sync_Status")]
		[Unique.Lib.NPoco.Column("Sync_Status")]
		public string SyncStatus
		{
			 get;
			 set;
		}

		/// <summary>
		///  SyncDate
		/// </summary>
		[Column("Sync_Date")]
		[Unique.Lib.NPoco.Column("Sync_Date")]
		public DateTime? SyncDate
		{
			 get;
			 set;
		}

		/// <summary>
		///  PrimaryExtension
		/// </summary>
		[Column("Primary_Extension")]
		[Unique.Lib.NPoco.Column("Primary_Extension")]
		public string PrimaryExtension
		{
			 get;
			 set;
		}

		#endregion

		/// <summary>
		/// A shallow copy is enough because every property is a value type, a nullable value type
		/// or an immutable string. Setting a property on the copy never changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	public partial class Compare
	{
		/// <summary>
		/// Compares all sixteen mapped properties and returns false at the first difference.
		/// Nullable properties match when both are null and differ when only one is. Strings
		/// compare ordinally and case-sensitively, so "Abc" and "abc" differ. Both arguments must
		/// be non-null.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.SwitchGuid != second.SwitchGuid) return false;
			if(first.PortGuid != second.PortGuid) return false;
			if(first.StandardSetGuid != second.StandardSetGuid) return false;
			// AvayaSipUserGuid is the only nullable reference, so a phone with no SIP user matches
			// only another phone with none.
			if(first.AvayaSipUserGuid != second.AvayaSipUserGuid) return false;
			if(first.Name != second.Name) return false;
			if(first.Cos != second.Cos) return false;
			if(first.Cor != second.Cor) return false;
			if(first.CoveragePath1 != second.CoveragePath1) return false;
			if(first.CoveragePath2 != second.CoveragePath2) return false;
			if(first.BCC != second.BCC) return false;
			if(first.TN != second.TN) return false;
			if(first.Voicemail != second.Voicemail) return false;
			if(first.SyncStatus != second.SyncStatus) return false;
			// DateTime equality compares ticks only, so two dates with equal ticks but different
			// Kind count as equal.
			if(first.SyncDate != second.SyncDate) return false;
			if(first.PrimaryExtension != second.PrimaryExtension) return false;
			return true;
		}
	}

	public partial class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Get TableHelper, Easier to retrieve partial columns
		/// </summary>
		/// <returns></returns>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Returns a new helper on each call, bound to this namespace's SchemaName for
			// partial-column queries.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}
}
