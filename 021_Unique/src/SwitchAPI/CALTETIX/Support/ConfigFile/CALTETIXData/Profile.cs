/*
 * Attaches a station's profile once and passes only its own row to the attribute and section fill
 * routines.
 */
using System.Data;
using System.Runtime.Caching;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXPickupGroup;
using Unique.DTO.Table.CALTETIXProfile;
using Unique.Utilities;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
	/// <summary>
	/// A station's profile, loaded on demand from the station's nullable CALTETIXProfileGUID.
	/// </summary>
	public class Profile : DTO.Table.CALTETIXProfile.DTOBasic, IChildDataSource
	{
		#region load DTO
		/// <summary>
		/// Returns early if the profile is already attached. A station without a profile GUID keeps
		/// ProfileDTO null, and the station's fill methods skip it.
		/// </summary>
		public static void Load(Station parent, CommandManager command)
		{
			if (parent.ProfileDTO != null) return;
			if (parent.CALTETIXProfileGUID.HasValue)
			{
				parent.ProfileDTO = command.Profile.TryLoadDataByGuid(parent.CALTETIXProfileGUID.Value);; //load chiildren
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
