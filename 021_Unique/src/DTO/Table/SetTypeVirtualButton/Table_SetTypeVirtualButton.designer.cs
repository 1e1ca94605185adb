using System;
using Unique.DTO;
using Unique.DTO.Table.SetTypeVirtualButton;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SetTypeVirtualButton
{
	[Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
		, Unique.CoreBase.DTO.GUIDField
	{
		public DTOBasic Clone()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
		[PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }
        [Column(SchemaDef.FdSetTypeButtonGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetTypeButtonGUID)]
		public System.Guid SetTypeButtonGUID { get; set; }
        [Column(SchemaDef.FdSetTypeBySwitchTypeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetTypeBySwitchTypeGUID)]
		public System.Guid SetTypeBySwitchTypeGUID { get; set; }
        [Column(SchemaDef.FdButtonType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdButtonType)]
		public byte ButtonType { get; set; }
        [Column(SchemaDef.FdVirtualButtonNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVirtualButtonNumber)]
		public short VirtualButtonNumber { get; set; }
        [Column(SchemaDef.FdGroupNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGroupNumber)]
		public byte GroupNumber { get; set; }

		/// <summary>
		/// Make a copy
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}



	public class SchemaDef
	{
		public const string TableOrViewName = "SetTypeVirtualButton";
		public const string FdGUID = "GUID";
		public const string FdSetTypeButtonGUID = "SetTypeButtonGUID";
		public const string FdSetTypeBySwitchTypeGUID = "SetTypeBySwitchTypeGUID";
		public const string FdButtonType = "Button_Type";
		public const string FdVirtualButtonNumber = "Virtual_Button_Number";
		public const string FdGroupNumber = "Group_Number";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SetTypeVirtualButton";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string tableColumn = "GUID";
			if (includeTableName)
			{
				tableColumn = "SetTypeVirtualButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSetTypeButtonGUID(bool includeTableName = false)
		{
			string tableColumn = "SetTypeButtonGUID";
			if (includeTableName)
			{
				tableColumn = "SetTypeVirtualButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSetTypeBySwitchTypeGUID(bool includeTableName = false)
		{
			string tableColumn = "SetTypeBySwitchTypeGUID";
			if (includeTableName)
			{
				tableColumn = "SetTypeVirtualButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnButtonType(bool includeTableName = false)
		{
			string tableColumn = "Button_Type";
			if (includeTableName)
			{
				tableColumn = "SetTypeVirtualButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnVirtualButtonNumber(bool includeTableName = false)
		{
			string tableColumn = "Virtual_Button_Number";
			if (includeTableName)
			{
				tableColumn = "SetTypeVirtualButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnGroupNumber(bool includeTableName = false)
		{
			string tableColumn = "Group_Number";
			if (includeTableName)
			{
				tableColumn = "SetTypeVirtualButton" + "." + tableColumn;
			}
			return tableColumn;
		}
	}

	// ---------------------------------------------------
	// Compare
	// ---------------------------------------------------
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID)
				return false;
			if(first.SetTypeButtonGUID != second.SetTypeButtonGUID)
				return false;
			if(first.SetTypeBySwitchTypeGUID != second.SetTypeBySwitchTypeGUID)
				return false;
			if(first.ButtonType != second.ButtonType)
				return false;
			if(first.VirtualButtonNumber != second.VirtualButtonNumber)
				return false;
			if(first.GroupNumber != second.GroupNumber)
				return false;
			return true;		}
	}
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}

}
