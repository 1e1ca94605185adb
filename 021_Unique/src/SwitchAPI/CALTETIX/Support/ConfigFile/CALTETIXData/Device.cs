/*
 * Builds a device record together with its switch, LAN and station children, then hands the whole
 * tree to the attribute and section fill routines. The Load overloads either collect all stations
 * of the device or attach a single given station. The fill methods pass the device row, then its
 * stations, switch and LAN to DataSourceHelper.
 */
using System.Data;
using System.Runtime.Caching;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXDevice;
using Unique.Utilities;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
	public class Device : DTO.Table.CALTETIXDevice.DTOBasic, IChildDataSource
	{
		#region DTO

		public SwitchData SwitchDTO { get; set; }
		public Lan LanDTO { get; set; }
		public System.Collections.Generic.List<Station> StationDTOList { get; set; }

		#endregion
		#region load DTO
		/* Master */
		public static Device Load(System.Guid recordGuid)
		{
			// This manager is disposed right after loading, so its switch cache and loaders last
			// for this one load only. Pass a shared manager to the other overloads to reuse them.
			using (CommandManager command = new CommandManager())
			{
				return Load(recordGuid, command);
			}
		}
		public static Device Load(System.Guid recordGuid, CommandManager command)
		{
			Device dtoDevice = command.Device.ForceLoadDataByGuid(recordGuid); //load master
			dtoDevice.LoadChildData(command);
			return dtoDevice;
		}
		/// <summary>
		/// Starts from a station: loads that station's device and attaches only this station to the
		/// device, not the device's other stations.
		/// </summary>
		public static Device Load(Station dtoStation, CommandManager command)
		{
			Device dtoDevice = command.Device.ForceLoadDataByGuid(dtoStation.CALTETIXDeviceGUID); //load master
			dtoDevice.LoadChildData(command, dtoStation);
			return dtoDevice;
		}
		/* Children */
		private void LoadChildData(CommandManager command, Station dtoStation = null)
		{
			//switch
			SwitchData.Load(this, command);
			//LAN
			Lan.Load(this, command);
			//stations
			if (dtoStation == null)
			{
				// No station given, so Station.Load fills StationDTOList with every station of
				// this device.
				Station.Load(this, command);
			}
			else
			{
				// Completes the given station's children first, then makes it the only entry of
				// the list.
				dtoStation.LoadChildData(command);
				StationDTOList = new System.Collections.Generic.List<Station>(1) { dtoStation };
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
			DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, StationDTOList);
			// SwitchDTO is used without a null check. Fill only a device obtained
			// through Load.
			SwitchDTO.FillAttributeData(attributeData, tablesToLoad);
			// The LAN is optional and is skipped when absent, unlike the switch.
			if (LanDTO != null) LanDTO.FillAttributeData(attributeData, tablesToLoad);
		}

		/// <summary>
		/// Fills in the same order as FillAttributeData: the device row, its stations, the switch,
		/// then the LAN if present.
		/// </summary>
		public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
		{
			DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
			DataSourceHelper.FillSectionData(sectionData, tablesToLoad, StationDTOList);
			SwitchDTO.FillSectionData(sectionData, tablesToLoad);
			if (LanDTO != null) LanDTO.FillSectionData(sectionData, tablesToLoad);
		}
		#endregion
	}
}
