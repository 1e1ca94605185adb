/*
 * Loads the stations of a device and completes each one with its pickup group, profile, telephony
 * area, zone, authorization, line parameter and standard set. The m_isLoaded flag makes the full
 * child load run only once per instance, even when the station is reached again through
 * ListAddressDTO or the Device overload. The fill methods pass the station row and every child
 * that is present to DataSourceHelper, and skip missing children.
 */
using System.Collections.Generic;
using System.Data;
using System.Runtime.Caching;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXStation;
using Unique.DTO.Table.StandardDirectoryCALTETIXAddressAssoc;
using Unique.Utilities;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
	public class Station : DTO.Table.CALTETIXStation.DTOBasic, IChildDataSource
	{
	    #region DTO
		public PickupGroup PickupGroupDTO { get; set; }
		public Profile ProfileDTO { get; set; }
		public TelephonyArea TelephonyAreaDTO { get; set; }
		public Zone ZoneDTO { get; set; }
		public StationAuthorization StationAuthorizationDTO { get; set; }
		public StationLineParameter StationLineParameterDTO { get; set; }
		public StandardSet StandardSetDTO { get; set; }
		#endregion
		#region load DTO
		/// <summary>
		/// Set only after the child loads return. If one of them throws, the flag stays false and
		/// the next call retries the child loads. Each child Load still skips a property that is
		/// already filled.
		/// </summary>
		private bool m_isLoaded;

		/* Master */
		public static void Load(Device parent, CommandManager command)
		{
			// A list already on the device is reused and only its child data is completed.
			// Otherwise all stations with CALTETIXDeviceGUID equal to the device GUID are loaded.
			List<Station> listStation = parent.StationDTOList;
			if (listStation == null)
			{
				listStation = command.Station.LoadAll(parent.GUID); //load master
			}
			foreach (Station dtoStation in listStation)
			{
				dtoStation.LoadChildData(command);
			}
			// Written back even when the list came from the device, so the device always ends up
			// holding the completed list.
			parent.StationDTOList = listStation;
		}

		/* Children */
		internal void LoadChildData(CommandManager command)
		{
			// Order matters only for side effects: StandardSet.Load runs last and receives the
			// station with all other children already attached.
			if (!m_isLoaded)
			{
				PickupGroup.Load(this, command);
				Profile.Load(this, command);
				TelephonyArea.Load(this, command);
				Zone.Load(this, command);
				LoadChildData_Authorization(command);
				LoadChildData_LineParameter(command);
				LoadChildData_LoadStandardSet(command);
			}
			m_isLoaded = true;
		}

		/// <summary>
		/// These helpers can be called on their own and do not check m_isLoaded. The Load each one
		/// calls returns early if its property is already set.
		/// </summary>
		internal void LoadChildData_Authorization(CommandManager command)
		{
			StationAuthorization.Load(this, command);
		}
		internal void LoadChildData_LineParameter(CommandManager command)
		{
			StationLineParameter.Load(this, command);
		}
		internal void LoadChildData_LoadStandardSet(CommandManager command)
		{
			StandardSet.Load(this, command);
		}
		#endregion
		#region IDataRow
		private DataTable m_DataTable;
		public DataTable DataTable
		{
			get
			{
				if (m_DataTable == null) m_DataTable = To.CreateDataTable(this);
				return m_DataTable;
			}
		}
		#endregion
		#region IChildDataSource
		public void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad)
		{
			DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, this);
			// Null-conditional calls skip children that were never found, so a station with no
			// pickup group or profile still fills.
			PickupGroupDTO?.FillAttributeData(attributeData, tablesToLoad);
			ProfileDTO?.FillAttributeData(attributeData, tablesToLoad);
			TelephonyAreaDTO?.FillAttributeData(attributeData, tablesToLoad);
			ZoneDTO?.FillAttributeData(attributeData, tablesToLoad);
			StationAuthorizationDTO?.FillAttributeData(attributeData, tablesToLoad);
			StationLineParameterDTO?.FillAttributeData(attributeData, tablesToLoad);
			StandardSetDTO?.FillAttributeData(attributeData, tablesToLoad);
		}

		/// <summary>
		/// Fills in the same order as FillAttributeData: the station row, then each child that is
		/// present.
		/// </summary>
		public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
		{
			DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
			PickupGroupDTO?.FillSectionData(sectionData, tablesToLoad);
			ProfileDTO?.FillSectionData(sectionData, tablesToLoad);
			TelephonyAreaDTO?.FillSectionData(sectionData, tablesToLoad);
			ZoneDTO?.FillSectionData(sectionData, tablesToLoad);
			StationAuthorizationDTO?.FillSectionData(sectionData, tablesToLoad);
			StationLineParameterDTO?.FillSectionData(sectionData, tablesToLoad);
			StandardSetDTO?.FillSectionData(sectionData, tablesToLoad);
		}
		#endregion

		/// <summary>
		/// Makes sure the children are loaded, then returns the buttons of the station's standard
		/// set that have a standard directory attached, skipping null entries. With no standard
		/// set, the result is an empty list, not null.
		/// </summary>
		public List<StandardButton> ListAddressDTO(CommandManager p_CommandManager)
		{
			List<StandardButton> listButton = new List<StandardButton>();
			LoadChildData(p_CommandManager);
			if (StandardSetDTO == null) return listButton;
			foreach (StandardButton dtoButton in StandardSetDTO.ButtonDTOList)
			{
				if (dtoButton?.StandardDirectoryDTO != null)
				{
					listButton.Add(dtoButton);
				}
			}
			return listButton;
		}

	}
}
