/*
 * Maps the Service_Order_Original_Request_Details_Specialized_Switch table, whose name differs
 * from this namespace. It uses the same pieces as the other table files: SchemaDef constants,
 * SchemaName lookups that return each column bare or table-qualified, a DTOBasic row, a
 * field-by-field Compare and a Query tied to SchemaName. Unlike those files, the row has no GUID
 * column: DTOBasic declares no primary key attribute and implements only IDTOBase, not GUIDField.
 * All nineteen columns are strings, so every copy and comparison deals only with string values.
 */
namespace Unique.DTO.Table.SpecializedSwitchFields
{
	using System;
	using System.Linq.Expressions;
	using System.Data.SqlClient;
	
	using Unique.Utilities.DTO.Reflection;
	
	/// <summary>
	/// Each field constant matches its DTOBasic property name and column exactly. Unlike the Site
	/// table, no underscore translation sits between properties and columns.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This must stay identical to the TableOrView and TableName attribute strings on DTOBasic.
		/// The SchemaName methods prefix this full name whenever a qualified column is requested.
		/// </summary>
		public const string TableOrViewName = @"Service_Order_Original_Request_Details_Specialized_Switch";
		public const string FdEquipmentBillable = @"EquipmentBillable";
		public const string FdExistingEquipment = @"ExistingEquipment";
		public const string FdPrimaryDN = @"PrimaryDN";
		public const string FdCurrentPort = @"CurrentPort";
		public const string FdButtonNumberOriginType = @"ButtonNumberOriginType";
		public const string FdButtonNumberExist = @"ButtonNumberExist";
		public const string FdAreaCode = @"AreaCode";
		public const string FdCurrentNumber = @"CurrentNumber";
		public const string FdAnalogEQN = @"AnalogEQN";
		public const string FdAnalogDSNAccess = @"AnalogDSNAccess";
		public const string FdAnalogPSTNAccess = @"AnalogPSTNAccess";
		public const string FdAnalogRAX = @"AnalogRAX";
		public const string FdAnalogCXGRP = @"AnalogCXGRP";
		public const string FdAnalogCATCOD = @"AnalogCATCOD";
		public const string FdAnalogFeatures = @"AnalogFeatures";
		public const string FdAnalogCPU = @"AnalogCPU";
		public const string FdAnalogCPUOptions = @"AnalogCPUOptions";
		public const string FdAnalogIntercom = @"AnalogIntercom";
		public const string FdAnalogIntercomAddress = @"AnalogIntercomAddress";
	}
	
	/// <summary>
	/// Stateless: each call rebuilds its string from constants, so results never vary between
	/// instances or calls.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// With includeTableName set, the result is prefixed with the table, e.g.
		/// "Service_Order_Original_Request_Details_Specialized_Switch.EquipmentBillable". Without it the result is just
		/// "EquipmentBillable". Every Fn method below follows this pattern.
		/// </summary>
		public string FnEquipmentBillable(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdEquipmentBillable;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnExistingEquipment(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdExistingEquipment;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnPrimaryDN(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPrimaryDN;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnCurrentPort(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCurrentPort;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnButtonNumberOriginType(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdButtonNumberOriginType;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnButtonNumberExist(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdButtonNumberExist;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAreaCode(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAreaCode;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnCurrentNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCurrentNumber;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// The Analog lookups follow the same rule as the rest. For example, FnAnalogRAX(true)
		/// gives "Service_Order_Original_Request_Details_Specialized_Switch.AnalogRAX", and
		/// FnAnalogRAX() gives "AnalogRAX".
		/// </summary>
		public string FnAnalogEQN(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogEQN;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogDSNAccess(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogDSNAccess;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogPSTNAccess(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogPSTNAccess;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogRAX(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogRAX;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogCXGRP(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogCXGRP;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogCATCOD(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogCATCOD;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogFeatures(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogFeatures;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogCPU(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogCPU;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogCPUOptions(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogCPUOptions;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogIntercom(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogIntercom;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnAnalogIntercomAddress(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAnalogIntercomAddress;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
	}
	
	/// <summary>
	/// No PrimaryKey attribute appears at class or property level, so nothing in this file marks a
	/// column that identifies a row. Each property's Column and Lib.NPoco.Column attributes must
	/// stay equal to the SchemaDef constant of the same name.
	/// </summary>
	[Serializable()]
	[TableOrView(@"Service_Order_Original_Request_Details_Specialized_Switch")]
	[Lib.NPoco.TableName(@"Service_Order_Original_Request_Details_Specialized_Switch")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : CoreBase.DTO.IDTOBase
	{
		/// <summary>
		/// Every property is a string, so a freshly created row holds null in all nineteen values
		/// until they are assigned.
		/// </summary>
		[Column(@"EquipmentBillable")]
		[Lib.NPoco.Column(@"EquipmentBillable")]
		public string EquipmentBillable { get; set; }
		
		[Column(@"ExistingEquipment")]
		[Lib.NPoco.Column(@"ExistingEquipment")]
		public string ExistingEquipment { get; set; }
		
		[Column(@"PrimaryDN")]
		[Lib.NPoco.Column(@"PrimaryDN")]
		public string PrimaryDN { get; set; }
		
		[Column(@"CurrentPort")]
		[Lib.NPoco.Column(@"CurrentPort")]
		public string CurrentPort { get; set; }
		
		[Column(@"ButtonNumberOriginType")]
		[Lib.NPoco.Column(@"ButtonNumberOriginType")]
		public string ButtonNumberOriginType { get; set; }
		
		[Column(@"ButtonNumberExist")]
		[Lib.NPoco.Column(@"ButtonNumberExist")]
		public string ButtonNumberExist { get; set; }
		
		[Column(@"AreaCode")]
		[Lib.NPoco.Column(@"AreaCode")]
		public string AreaCode { get; set; }
		
		[Column(@"CurrentNumber")]
		[Lib.NPoco.Column(@"CurrentNumber")]
		public string CurrentNumber { get; set; }
		
		[Column(@"AnalogEQN")]
		[Lib.NPoco.Column(@"AnalogEQN")]
		public string AnalogEQN { get; set; }
		
		[Column(@"AnalogDSNAccess")]
		[Lib.NPoco.Column(@"AnalogDSNAccess")]
		public string AnalogDSNAccess { get; set; }
		
		[Column(@"AnalogPSTNAccess")]
		[Lib.NPoco.Column(@"AnalogPSTNAccess")]
		public string AnalogPSTNAccess { get; set; }
		
		[Column(@"AnalogRAX")]
		[Lib.NPoco.Column(@"AnalogRAX")]
		public string AnalogRAX { get; set; }
		
		[Column(@"AnalogCXGRP")]
		[Lib.NPoco.Column(@"AnalogCXGRP")]
		public string AnalogCXGRP { get; set; }
		
		[Column(@"AnalogCATCOD")]
		[Lib.NPoco.Column(@"AnalogCATCOD")]
		public string AnalogCATCOD { get; set; }
		
		[Column(@"AnalogFeatures")]
		[Lib.NPoco.Column(@"AnalogFeatures")]
		public string AnalogFeatures { get; set; }
		
		[Column(@"AnalogCPU")]
		[Lib.NPoco.Column(@"AnalogCPU")]
		public string AnalogCPU { get; set; }
		
		[Column(@"AnalogCPUOptions")]
		[Lib.NPoco.Column(@"AnalogCPUOptions")]
		public string AnalogCPUOptions { get; set; }
		
		[Column(@"AnalogIntercom")]
		[Lib.NPoco.Column(@"AnalogIntercom")]
		public string AnalogIntercom { get; set; }
		
		[Column(@"AnalogIntercomAddress")]
		[Lib.NPoco.Column(@"AnalogIntercomAddress")]
		public string AnalogIntercomAddress { get; set; }
		
		/// <summary>
		/// MemberwiseClone copies the nineteen string references. Strings are immutable, so
		/// assigning a property on the copy never affects the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Compares all nineteen strings in declaration order and returns false at the first
			// difference. Equality is ordinal and case-sensitive, two nulls match, and null
			// against "" does not, so a property left null and one set to an empty string are
			// reported as different. A null argument throws NullReferenceException.
			if (first.EquipmentBillable != second.EquipmentBillable)
				return false;
			else if (first.ExistingEquipment != second.ExistingEquipment)
				return false;
			else if (first.PrimaryDN != second.PrimaryDN)
				return false;
			else if (first.CurrentPort != second.CurrentPort)
				return false;
			else if (first.ButtonNumberOriginType != second.ButtonNumberOriginType)
				return false;
			else if (first.ButtonNumberExist != second.ButtonNumberExist)
				return false;
			else if (first.AreaCode != second.AreaCode)
				return false;
			else if (first.CurrentNumber != second.CurrentNumber)
				return false;
			else if (first.AnalogEQN != second.AnalogEQN)
				return false;
			else if (first.AnalogDSNAccess != second.AnalogDSNAccess)
				return false;
			else if (first.AnalogPSTNAccess != second.AnalogPSTNAccess)
				return false;
			else if (first.AnalogRAX != second.AnalogRAX)
				return false;
			else if (first.AnalogCXGRP != second.AnalogCXGRP)
				return false;
			else if (first.AnalogCATCOD != second.AnalogCATCOD)
				return false;
			else if (first.AnalogFeatures != second.AnalogFeatures)
				return false;
			else if (first.AnalogCPU != second.AnalogCPU)
				return false;
			else if (first.AnalogCPUOptions != second.AnalogCPUOptions)
				return false;
			else if (first.AnalogIntercom != second.AnalogIntercom)
				return false;
			else if (first.AnalogIntercomAddress != second.AnalogIntercomAddress)
				return false;
			else
				return true;
		}
	}

	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Creates a new helper on every call, typed by this DTOBasic and SchemaName, and nothing
		/// is cached between calls.
		/// </summary>
		public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
