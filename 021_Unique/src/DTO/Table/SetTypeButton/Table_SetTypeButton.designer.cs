using System;
using Unique.DTO;
using Unique.DTO.Table.SetTypeButton;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SetTypeButton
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
        [Column(SchemaDef.FdSetTypeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetTypeGUID)]
		public System.Guid SetTypeGUID { get; set; }
        [Column(SchemaDef.FdPhysicalButtonNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPhysicalButtonNumber)]
		public byte PhysicalButtonNumber { get; set; }
        [Column(SchemaDef.FdButtonType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdButtonType)]
		public byte ButtonType { get; set; }
        [Column(SchemaDef.FdLeftPosition)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLeftPosition)]
		public int LeftPosition { get; set; }
        [Column(SchemaDef.FdTopPosition)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTopPosition)]
		public int TopPosition { get; set; }
        [Column(SchemaDef.FdWidth)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdWidth)]
		public int Width { get; set; }
        [Column(SchemaDef.FdHeight)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHeight)]
		public int Height { get; set; }
        [Column(SchemaDef.FdTextColor)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTextColor)]
		public int? TextColor { get; set; }
        [Column(SchemaDef.FdTextAlignment)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTextAlignment)]
		public short? TextAlignment { get; set; }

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
		public const string TableOrViewName = "SetTypeButton";
		public const string FdGUID = "GUID";
		public const string FdSetTypeGUID = "SetTypeGUID";
		public const string FdPhysicalButtonNumber = "Physical_Button_Number";
		public const string FdButtonType = "Button_Type";
		public const string FdLeftPosition = "LeftPosition";
		public const string FdTopPosition = "TopPosition";
		public const string FdWidth = "Width";
		public const string FdHeight = "Height";
		public const string FdTextColor = "Text_Color";
		public const string FdTextAlignment = "Text_Alignment";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SetTypeButton";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string tableColumn = "GUID";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSetTypeGUID(bool includeTableName = false)
		{
			string tableColumn = "SetTypeGUID";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnPhysicalButtonNumber(bool includeTableName = false)
		{
			string tableColumn = "Physical_Button_Number";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnButtonType(bool includeTableName = false)
		{
			string tableColumn = "Button_Type";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnLeftPosition(bool includeTableName = false)
		{
			string tableColumn = "LeftPosition";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnTopPosition(bool includeTableName = false)
		{
			string tableColumn = "TopPosition";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnWidth(bool includeTableName = false)
		{
			string tableColumn = "Width";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnHeight(bool includeTableName = false)
		{
			string tableColumn = "Height";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnTextColor(bool includeTableName = false)
		{
			string tableColumn = "Text_Color";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnTextAlignment(bool includeTableName = false)
		{
			string tableColumn = "Text_Alignment";
			if (includeTableName)
			{
				tableColumn = "SetTypeButton" + "." + tableColumn;
			}
			return tableColumn;
		}
	}

}
