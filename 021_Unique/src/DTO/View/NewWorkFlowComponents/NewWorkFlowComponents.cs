/*
 * Describes one row of the NewWorkFlowComponents view and the names needed to query it. SchemaDef
 * holds the view name and every column name as constants. SchemaName turns them into instance
 * methods that return either the bare column or the column qualified by the view, for building SQL
 * text. DTOBasic carries one row, with each property tagged twice with the same column name, once
 * for each mapping library, and Query binds the CommonQuery base to that row type. Nothing here
 * checks that the constants, the Fn methods and the attributes agree, so a renamed column must be
 * changed in all of them.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.NewWorkFlowComponents
{
    public class SchemaDef
    {
		/// <summary>
		/// This name is repeated in the TableOrView and TableName attributes on DTOBasic, so
		/// renaming the view means changing all three.
		/// </summary>
		public const string TableOrViewName = "NewWorkFlowComponents";
		public const string FdWorkFlowGUID = "WorkFlowGUID";
		public const string FdWorkCenterGUID = "WorkCenterGUID";
		public const string FdTimeFrame = "Time_Frame";
		public const string FdDataComponent = "Data_Component";
		public const string FdPosition = "Position";
		public const string FdFieldName = "Field_Name";
		public const string FdTableName = "Table_Name";
		public const string FdIsOptional = "IsOptional";
		public const string FdIsDataGroup = "IsDataGroup";
		public const string FdIsComponent = "IsComponent";
	}

    public class SchemaName
    {
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		/// <summary>
		/// Every Fn method follows this pattern. With the default false it returns the bare column,
		/// and with true it joins view and column with a dot. For example, FnWorkFlowGUID(true)
		/// gives "NewWorkFlowComponents.WorkFlowGUID". No brackets or quotes are added.
		/// </summary>
		public string FnWorkFlowGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdWorkFlowGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnWorkCenterGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdWorkCenterGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTimeFrame(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdTimeFrame;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDataComponent(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdDataComponent;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnPosition(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdPosition;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnFieldName(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdFieldName;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTableName(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdTableName;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnIsOptional(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdIsOptional;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnIsDataGroup(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdIsDataGroup;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnIsComponent(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdIsComponent;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}

    /// <summary>
    /// With ExplicitColumns, only properties carrying a Column attribute are mapped, so a property
    /// added without one is left out of reads and writes.
    /// </summary>
    [Serializable]
	[TableOrView("NewWorkFlowComponents")]
	[TableName("NewWorkFlowComponents")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase
    {
		[Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
		[Unique.Lib.NPoco.Column("WorkFlowGUID")]
		public System.Guid WorkFlowGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("WorkCenterGUID")]
		[Unique.Lib.NPoco.Column("WorkCenterGUID")]
		public System.Guid WorkCenterGUID { get; set; }

		/// <summary>
		/// TimeFrame and DataComponent are bytes, so the stored values must lie in 0 to 255 to
		/// load.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Time_Frame")]
		[Unique.Lib.NPoco.Column("Time_Frame")]
		public byte TimeFrame { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Data_Component")]
		[Unique.Lib.NPoco.Column("Data_Component")]
		public byte DataComponent { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Position")]
		[Unique.Lib.NPoco.Column("Position")]
		public int Position { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Field_Name")]
		[Unique.Lib.NPoco.Column("Field_Name")]
		public string FieldName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Table_Name")]
		[Unique.Lib.NPoco.Column("Table_Name")]
		public string TableName { get; set; }

		/// <summary>
		/// The three flags are nullable, so null stays distinct from false and callers must check
		/// HasValue before reading Value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("IsOptional")]
		[Unique.Lib.NPoco.Column("IsOptional")]
		public bool? IsOptional { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("IsDataGroup")]
		[Unique.Lib.NPoco.Column("IsDataGroup")]
		public bool? IsDataGroup { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("IsComponent")]
		[Unique.Lib.NPoco.Column("IsComponent")]
		public bool? IsComponent { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. The Guids, numbers and flags are copied by value,
        /// and the strings are shared, which does not matter because strings are immutable.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }

    /// <summary>
    /// The body is empty, so all query behaviour comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    { }
}
