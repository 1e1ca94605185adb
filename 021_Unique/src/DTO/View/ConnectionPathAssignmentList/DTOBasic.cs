/*
 * Maps a row of the ConnectionPathAssignmentList view for NPoco and the reflection helper. The row
 * carries connection and path identifiers together with directory number, circuit, port, building
 * and status details. Several identifiers are nullable, so a row can hold a path with no
 * assignment GUID, and Copy returns a shallow clone.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco; 
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DataReflectionColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
namespace Unique.DTO.View.ConnectionPathAssignmentList
{
	/// <summary>
	/// ExplicitColumns restricts NPoco to the attributed properties, and each Column string must
	/// match a view column exactly, for example Directory_Number for DirectoryNumber.
	/// </summary>
	[Serializable]
	[TableOrView("ConnectionPathAssignmentList")]
	[Unique.Lib.NPoco.TableName("ConnectionPathAssignmentList")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase 
	{

		#region Field Defined from Database 

		#region Define AssignmentGUID
		/// <summary>
		/// Nullable, so a row can carry no assignment, and reading Value when it is empty throws
		/// InvalidOperationException.
		/// </summary>
		[Column("AssignmentGUID")]
		[DataReflectionColumn("AssignmentGUID")]
		public Nullable<System.Guid> AssignmentGUID { get; set; }
		#endregion

		#region Define DirectoryNumber
		[Column("Directory_Number")]
		[DataReflectionColumn("Directory_Number")]
		public string DirectoryNumber { get; set; }
		#endregion

		#region Define CircuitName
		[Column("Circuit_Name")]
		[DataReflectionColumn("Circuit_Name")]
		public string CircuitName { get; set; }
		#endregion

		#region Define Port
		[Column("Port")]
		[DataReflectionColumn("Port")]
		public string Port { get; set; }
		#endregion

		#region Define AssignmentBuildingGUID
		[Column("AssignmentBuildingGUID")]
		[DataReflectionColumn("AssignmentBuildingGUID")]
		public Nullable<System.Guid> AssignmentBuildingGUID { get; set; }
		#endregion

		#region Define ConnectionGUID
		/// <summary>
		/// ConnectionGUID and PathGUID are non-nullable Guids, unlike the assignment and building
		/// identifiers around them.
		/// </summary>
		[Column("ConnectionGUID")]
		[DataReflectionColumn("ConnectionGUID")]
		public System.Guid ConnectionGUID { get; set; }
		#endregion

		#region Define ConnectionName
		[Column("Connection_Name")]
		[DataReflectionColumn("Connection_Name")]
		public string ConnectionName { get; set; }
		#endregion

		#region Define PathGUID
		[Column("PathGUID")]
		[DataReflectionColumn("PathGUID")]
		public System.Guid PathGUID { get; set; }
		#endregion

		#region Define PathNumber
		[Column("Path_Number")]
		[DataReflectionColumn("Path_Number")]
		public int PathNumber { get; set; }
		#endregion

		#region Define DedicatedPlant
		/// <summary>
		/// Dedicated_Plant is a nullable byte here, while ConnectionPathWithAssignment and
		/// Connectivity map the same column name as a non-nullable byte, so code shared across
		/// these views must handle the null case.
		/// </summary>
		[Column("Dedicated_Plant")]
		[DataReflectionColumn("Dedicated_Plant")]
		public Nullable<byte> DedicatedPlant { get; set; }
		#endregion

		#region Define ConnectedBuildingGuid
		[Column("ConnectedBuildingGuid")]
		[DataReflectionColumn("ConnectedBuildingGuid")]
		public Nullable<System.Guid> ConnectedBuildingGuid { get; set; }
		#endregion

		#region Define Status
		[Column("Status")]
		[DataReflectionColumn("Status")]
		public string Status { get; set; }
		#endregion
		#endregion

		#region This section was added, if you not need update this file again, move this session to other location
		public DTOBasic Copy()
        {
            // The fields are strings, Guids, nullable value types and an int, so the clone shares
            // no mutable state with the source.
            var _copyData = (DTOBasic)this.MemberwiseClone();
            return _copyData;

        }

        #endregion
	}
}
