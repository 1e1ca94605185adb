/*
 * Attaches the set type of a standard set and passes its row to the attribute and section fill
 * routines.
 */
using System;
using System.Data;
using System.Runtime.Caching;
using Unique.CoreBase.DTO.Transfer;
using Unique.Utilities;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
	public class SetType : DTO.Table.SetType.DTOBasic, IChildDataSource
	{
		#region load DTO
		/// <summary>
		/// SetTypeGUID is not nullable, so a lookup is made whenever SetTypeDTO is null. If that
		/// lookup leaves it null, the next call queries again.
		/// </summary>
		public static void Load(StandardSet parent, CommandManager command)
		{
			if (parent.SetTypeDTO != null) return;
			Guid nodeGuid = parent.SetTypeGUID;
			parent.SetTypeDTO = command.SetType.TryLoadDataByGuid(nodeGuid); //load chiildren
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
