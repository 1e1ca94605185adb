/*
 * Maps one row of the ConnectionGroupMultipleList view to a plain object. NPoco reads the Column
 * attributes and the reflection helper reads the DataReflectionColumn attributes, and both name
 * the same view columns. Copy returns a separate instance whose fields can be changed without
 * touching the loaded row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco; 
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DataReflectionColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
namespace Unique.DTO.View.ConnectionGroupMultipleList
{
	/// <summary>
	/// With ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a new
	/// property stays unmapped until it gets one.
	/// </summary>
	[Serializable]
	[TableOrView("ConnectionGroupMultipleList")]
	[Unique.Lib.NPoco.TableName("ConnectionGroupMultipleList")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase 
	{

		#region Field Defined from Database 

		#region Define GroupGUID
		[Column("GroupGUID")]
		[DataReflectionColumn("GroupGUID")]
		public System.Guid GroupGUID { get; set; }
		#endregion

		#region Define PathGUID
		[Column("PathGUID")]
		[DataReflectionColumn("PathGUID")]
		public System.Guid PathGUID { get; set; }
		#endregion

		#region Define MultipleGUID
		[Column("MultipleGUID")]
		[DataReflectionColumn("MultipleGUID")]
		public System.Guid MultipleGUID { get; set; }
		#endregion

		#region Define TerminalGUID
		[Column("TerminalGUID")]
		[DataReflectionColumn("TerminalGUID")]
		public System.Guid TerminalGUID { get; set; }
		#endregion

		#region Define PathNumber
		/// <summary>
		/// The view column is Path_Number while the property is PathNumber, so the attribute
		/// strings must match the view, not the property name.
		/// </summary>
		[Column("Path_Number")]
		[DataReflectionColumn("Path_Number")]
		public int PathNumber { get; set; }
		#endregion
		#endregion

		#region This section was added, if you not need update this file again, move this session to other location
		public DTOBasic Copy()
        {
            // MemberwiseClone copies all five fields, and Guid and int are value types, so the
            // copy shares nothing with the source.
            var _copyData = (DTOBasic)this.MemberwiseClone();
            return _copyData;

        }

        #endregion
	}
}
