/*
 * Describes one row of the NewWorkFlowFieldView view and the names used to address its columns.
 * SchemaDef keeps the view and column names as constants, SchemaName hands them out bare or
 * qualified by the view name, and DTOBasic holds a row whose properties are bound to the same
 * names through two Column attributes each. The columns match those of NewWorkFlowComponents
 * except that there is no Data_Component, and they are listed in a different order. Query gives
 * the row type the shared CommonQuery behaviour.
 */
using System;
using System.Data.Common;

using Unique.Lib.NPoco;

using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.NewWorkFlowFieldView
{
    #region Schema
    public class SchemaDef
    {
		/// <summary>
		/// This name also appears in the TableOrView and TableName attributes below, and the three
		/// must stay equal.
		/// </summary>
		public const string TableOrViewName = "NewWorkFlowFieldView";
		public const string FdWorkFlowGUID = "WorkFlowGUID";
		public const string FdWorkCenterGUID = "WorkCenterGUID";
		public const string FdTimeFrame = "Time_Frame";
		public const string FdFieldName = "Field_Name";
		public const string FdPosition = "Position";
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
		/// Each Fn method returns the bare column by default. Passing true prefixes the view name
		/// and a dot, so FnPosition(true) gives "NewWorkFlowFieldView.Position".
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
		public string FnFieldName(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdFieldName;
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
    /// ExplicitColumns limits mapping to properties that carry a Column attribute, so each new
    /// property needs both attributes to be read or written.
    /// </summary>
    [Serializable]
	[TableOrView("NewWorkFlowFieldView")]
	[TableName("NewWorkFlowFieldView")]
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
		/// The constant is Time_Frame while the property is TimeFrame. The attribute, not the
		/// property name, decides which column is read.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Time_Frame")]
		[Unique.Lib.NPoco.Column("Time_Frame")]
		public byte TimeFrame { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Field_Name")]
		[Unique.Lib.NPoco.Column("Field_Name")]
		public string FieldName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Position")]
		[Unique.Lib.NPoco.Column("Position")]
		public int Position { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Table_Name")]
		[Unique.Lib.NPoco.Column("Table_Name")]
		public string TableName { get; set; }

		/// <summary>
		/// These flags are nullable bools, so a NULL column value stays null rather than becoming
		/// false.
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
        /// Copy returns a shallow clone, in which value-type fields are duplicated and the
        /// immutable strings are shared.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }

    /// <summary>
    /// An empty subclass, so every query member comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    { }
    #endregion
}
