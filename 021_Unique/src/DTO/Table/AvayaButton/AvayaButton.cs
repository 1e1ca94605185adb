using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AvayaButton
{
	public partial class SchemaDef
	{
		/// <summary>
		/// AvayaButton{AVAYA_BUTTON}
		/// </summary>
		public const string TableOrViewName = "AvayaButton";
		/// <summary>
		/// FdGUID
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// FdButtonNumber
		/// </summary>
		public const string FdButtonNumber = "Button_Number";
		/// <summary>
		/// FdAvayaPhoneGUID
		/// </summary>
		public const string FdAvayaPhoneGUID = "AvayaPhoneGUID";
		/// <summary>
		/// FdAvayaStandardButtonGUID
		/// </summary>
		public const string FdAvayaStandardButtonGUID = "AvayaStandardButtonGUID";
		/// <summary>
		/// FdButtonDetails
		/// </summary>
		public const string FdButtonDetails = "ButtonDetails";
	}

	/// <summary>
	/// Column strings here must match SchemaDef and the attributes on DTOBasic. Button_Number is
	/// the only column whose spelling differs from its property name.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Get Name String For Table Or View
		/// </summary>
		/// <returns></returns>
		public string TableOrViewName()
		{
			return "AvayaButton";
		}
		/// <summary>
		/// Get Field Name String For GUID
		/// </summary>
		/// <returns></returns>
		public string FnGUID(bool includeTableName = false)
		{
			string colName = "GUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For ButtonNumber
		/// </summary>
		/// <returns></returns>
		public string FnButtonNumber(bool includeTableName = false)
		{
			// The column is Button_Number while the property is ButtonNumber. With
			// includeTableName the result is "AvayaButton.Button_Number".
			string colName = "Button_Number";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For AvayaPhoneGUID
		/// </summary>
		/// <returns></returns>
		public string FnAvayaPhoneGUID(bool includeTableName = false)
		{
			string colName = "AvayaPhoneGUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For AvayaStandardButtonGUID
		/// </summary>
		/// <returns></returns>
		public string FnAvayaStandardButtonGUID(bool includeTableName = false)
		{
			string colName = "AvayaStandardButtonGUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For ButtonDetails
		/// </summary>
		/// <returns></returns>
		public string FnButtonDetails(bool includeTableName = false)
		{
			string colName = "ButtonDetails";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
	}


	/// <summary>
	/// AvayaPhoneGUID is a non-nullable Guid, so a button record cannot hold a null phone
	/// reference. AvayaStandardButtonGUID may be null.
	/// </summary>
	[Serializable]
	[TableOrView("AvayaButton")]
	[Lib.NPoco.TableName("AvayaButton")]
	[Lib.NPoco.PrimaryKey("GUID")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		#region Persistent Properties : AvayaButton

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
		///  ButtonNumber
		/// </summary>
		[Column("Button_Number")]
		[Unique.Lib.NPoco.Column("Button_Number")]
		public int ButtonNumber
		{
			 get;
			 set;
		}

		/// <summary>
		///  AvayaPhoneGUID
		/// </summary>
		[Column("AvayaPhoneGUID")]
		[Unique.Lib.NPoco.Column("AvayaPhoneGUID")]
		public System.Guid AvayaPhoneGUID
		{
			 get;
			 set;
		}

		/// <summary>
		///  AvayaStandardButtonGUID
		/// </summary>
		[Column("AvayaStandardButtonGUID")]
		[Unique.Lib.NPoco.Column("AvayaStandardButtonGUID")]
		public System.Guid? AvayaStandardButtonGUID
		{
			 get;
			 set;
		}

		/// <summary>
		///  ButtonDetails
		/// </summary>
		[Column("ButtonDetails")]
		[Unique.Lib.NPoco.Column("ButtonDetails")]
		public string ButtonDetails
		{
			 get;
			 set;
		}

		#endregion

		/// <summary>
		/// Shallow copy. All properties are value types or strings, so changing the copy leaves the
		/// original as it was.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	public partial class Compare
	{
		/// <summary>
		/// Returns true only if all five properties match. A null AvayaStandardButtonGUID matches
		/// only another null. ButtonDetails compares ordinally and case-sensitively. Both arguments
		/// must be non-null.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.ButtonNumber != second.ButtonNumber) return false;
			if(first.AvayaPhoneGUID != second.AvayaPhoneGUID) return false;
			if(first.AvayaStandardButtonGUID != second.AvayaStandardButtonGUID) return false;
			if(first.ButtonDetails != second.ButtonDetails) return false;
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
			// Returns a new helper on each call, tied to this table's SchemaName.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}
}
