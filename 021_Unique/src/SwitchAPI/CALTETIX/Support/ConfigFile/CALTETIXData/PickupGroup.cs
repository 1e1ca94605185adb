/*
 * Attaches a station's pickup group once and passes only its own row to the attribute and section
 * fill routines.
 */
using System.Data;
using System.Runtime.Caching;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXPickupGroup;
using Unique.Utilities;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
	/// <summary>
	/// A station's pickup group, loaded on demand from the station's nullable CALTETIXPickupGroupGUID.
	/// </summary>
	public class PickupGroup : DTO.Table.CALTETIXPickupGroup.DTOBasic, IChildDataSource
	{
		#region load DTO
		/// <summary>
		/// Returns early if the group is already attached, so repeated calls do not query again.
		/// When the station has no pickup group GUID, PickupGroupDTO stays null, and the station's
		/// fill methods skip it through their null-conditional calls.
		/// </summary>
		public static void Load(Station parent, CommandManager command)
		{
			if (parent.PickupGroupDTO != null) return;
			if (parent.CALTETIXPickupGroupGUID.HasValue)
			{
				parent.PickupGroupDTO = command.PickupGroup.TryLoadDataByGuid(parent.CALTETIXPickupGroupGUID.Value); //load chiildren
			}
		}
		#endregion
		#region IDataRow
		private DataTable m_DataTable;
		public DataTable DataTable
		{
			get
			{
				// Built on first access and reused afterwards.
				if (m_DataTable == null) m_DataTable = To.CreateDataTable(this);
				return m_DataTable;
			}
		}
		#endregion
		#region IChildDataSource
		public void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad)
		{
			DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, this);
		}
		public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
		{
			DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
		}
		#endregion
	}
}
