using System;
using Unique.DTO;
using Unique.DTO.Table.SetTypeImage;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SetTypeImage
{
	[Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdSetTypeGUID)]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		public DTOBasic Clone()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
		[PrimaryKey]
        [Column(SchemaDef.FdSetTypeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetTypeGUID)]
		public System.Guid SetTypeGUID { get; set; }
        [Column(SchemaDef.FdSetImage)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetImage)]
		public byte[] SetImage { get; set; }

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
		public const string TableOrViewName = "SetTypeImage";
		public const string FdSetTypeGUID = "SetTypeGUID";
		public const string FdSetImage = "Set_Image";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SetTypeImage";
		}
		public string FnSetTypeGUID(bool includeTableName = false)
		{
			string tableColumn = "SetTypeGUID";
			if (includeTableName)
			{
				tableColumn = "SetTypeImage" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSetImage(bool includeTableName = false)
		{
			string tableColumn = "Set_Image";
			if (includeTableName)
			{
				tableColumn = "SetTypeImage" + "." + tableColumn;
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
			if(first.SetTypeGUID != second.SetTypeGUID)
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
