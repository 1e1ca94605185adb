/*
 * Maps a row of the ConnectionGroupPathRange view, a row GUID with an optional start and end path
 * number, through NPoco and the reflection column attributes. Copy returns an independent shallow
 * copy.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco; 
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DataReflectionColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
namespace Unique.DTO.View.ConnectionGroupPathRange
{
	[Serializable]
	[TableOrView("ConnectionGroupPathRange")]
	[Unique.Lib.NPoco.TableName("ConnectionGroupPathRange")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase ,GUIDField
	{

		#region Field Defined from Database 

		#region Define GUID
		[Column("GUID")]
		[DataReflectionColumn("GUID")]
		public System.Guid GUID { get; set; }
		#endregion

		#region Define StartPath
		/// <summary>
		/// Start_Path and End_Path are nullable, so a row can lack either bound, and reading Value
		/// on an empty one throws InvalidOperationException.
		/// </summary>
		[Column("Start_Path")]
		[DataReflectionColumn("Start_Path")]
		public Nullable<int> StartPath { get; set; }
		#endregion

		#region Define EndPath
		[Column("End_Path")]
		[DataReflectionColumn("End_Path")]
		public Nullable<int> EndPath { get; set; }
		#endregion
		#endregion

		#region This section was added, if you not need update this file again, move this session to other location
		public DTOBasic Copy()
        {
            // All three fields are value types, so the clone shares no state with the source.
            var _copyData = (DTOBasic)this.MemberwiseClone();
            return _copyData;

        }

        #endregion
	}
}
