/*
 * Describes one row of the NumberPlanListingAndSwitch view, pairing a GUID key and a directory
 * number with a switch key. SchemaDef and SchemaName supply the view and column names, bare or
 * qualified with a dot. DTOBasic carries the row through doubly attributed properties and
 * implements GUIDField, and Query binds CommonQuery to it.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.NumberPlanListingAndSwitch
{
    public class SchemaDef
    {
		public const string TableOrViewName = "NumberPlanListingAndSwitch";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdDirectoryNumber = "Directory_Number";
	}

    public class SchemaName
    {
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		/// <summary>
		/// With true, the name is qualified by the view, so FnGUID(true) gives
		/// "NumberPlanListingAndSwitch.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdSwitchGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDirectoryNumber(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdDirectoryNumber;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}

    [Serializable]
	[TableOrView("NumberPlanListingAndSwitch")]
	[TableName("NumberPlanListingAndSwitch")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// SwitchGUID is nullable in this view, so callers must handle a missing switch before
		/// using the value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		[Unique.Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }

        /// <summary>
        /// This returns a shallow copy; the shared DirectoryNumber string is immutable.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }

    public class Query : CommonQuery<DTOBasic>
    { }
}
