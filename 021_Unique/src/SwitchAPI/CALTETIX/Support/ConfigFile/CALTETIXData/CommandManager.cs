/*
 * Keeps one database connection and one loader per record type, all built on that connection. The
 * Load methods of Device, Station and the child classes receive this manager and pick the loader
 * they need. Single loaders fetch a row by its own GUID. Related-GUID loaders are given a
 * SearchGuidFieldName, so LoadAll and TryLoadFirst filter on that foreign-key column. Switch
 * records are also cached here per GUID, and DoDispose releases every loader before the shared
 * connection.
 */
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Utilities.BaseClass;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class CommandManager : DisposableBase
	{
		/// <summary>
		/// Shared by every loader created in the constructor, so it has to outlive them; DoDispose
		/// destroys it last.
		/// </summary>
		public IConnectionManager Connection;
		public StandardLoadSingle<Device> Device;
		public StandardLoadSingle<PickupGroup> PickupGroup;
		public StandardLoadSingle<Profile> Profile;
		public StandardLoadSingle<SetType> SetType;
		/// <summary>
		/// Set up in the constructor to search on CALTETIXDeviceGUID, so LoadAll(deviceGuid)
		/// returns all stations of one device; Station.Load relies on this.
		/// </summary>
		public StandardLoadByRelatedGuid<Station> Station;
		public StandardLoadByRelatedGuid<StationAuthorization> StationAuthorization;
		public StandardLoadByRelatedGuid<StationLineParameter> StationLineParameter;
		public StandardLoadSingle<SwitchData> SwitchData;
		public StandardLoadByRelatedGuid<SwitchConnection> SwitchConnection;
		public StandardLoadSingle<TelephonyArea> TelephonyArea;
		public StandardLoadSingle<Zone> Zone;
		
		public StandardLoadSingle<Lan> Lan;
		public StandardLoadSingle<StandardSet> StandardSet;
		public StandardLoadByRelatedGuid<StandardButton> StandardButton;
		public StandardLoadSingle<StandardDirectory> StandardDirectory;
		public StandardLoadSingle<Address> Address;
		/// <summary>
		/// Association rows between standard sets and stations, searched by CALTETIXStationGUID.
		/// </summary>
		public StandardLoadByRelatedGuid<DTO.Table.StandardSetCALTETIXStationAssoc.DTOBasic> StandardSetAssocFromCALTETIXStation;
		/// <summary>
		/// Association rows between standard directories and addresses, searched by
		/// StandardDirectoryGUID.
		/// </summary>
		public StandardLoadByRelatedGuid<DTO.Table.StandardDirectoryCALTETIXAddressAssoc.DTOBasic> CALTETIXAddressAssocFromStandardDirectory;
		public StandardLoadByRelatedGuid<SwitchLineParameter> SwitchLineParameter;

		public CommandManager()
		{
			// Created before the try block, so the catch below always has a connection to release
			// if any loader construction fails.
			Connection = DAOFactory.CreateGeneralConnectionManager();
			try
			{
				Device = new StandardLoadSingle<Device>(Connection, ArgsBaseQueryInfo.NewWithLists());
				Station = new StandardLoadByRelatedGuid<Station>(Connection, ArgsBaseQueryInfo.NewWithLists());
				// Without a SearchGuidFieldName a related-GUID loader has no column to filter on,
				// so each of these assignments must follow its constructor call.
				Station.SearchGuidFieldName = "CALTETIXDeviceGUID";
				PickupGroup = new StandardLoadSingle<PickupGroup>(Connection, ArgsBaseQueryInfo.NewWithLists());
				Profile = new StandardLoadSingle<Profile>(Connection, ArgsBaseQueryInfo.NewWithLists());
				SetType = new StandardLoadSingle<SetType>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StationAuthorization = new StandardLoadByRelatedGuid<StationAuthorization>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StationAuthorization.SearchGuidFieldName = "CALTETIXStationGUID";
				StationLineParameter = new StandardLoadByRelatedGuid<StationLineParameter>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StationLineParameter.SearchGuidFieldName = "CALTETIXStationGUID";
				SwitchData = new StandardLoadSingle<SwitchData>(Connection, ArgsBaseQueryInfo.NewWithLists());
				SwitchConnection = new StandardLoadByRelatedGuid<SwitchConnection>(Connection, ArgsBaseQueryInfo.NewWithLists());
				SwitchConnection.SearchGuidFieldName = "SwitchGUID";
				TelephonyArea = new StandardLoadSingle<TelephonyArea>(Connection, ArgsBaseQueryInfo.NewWithLists());
				Zone = new StandardLoadSingle<Zone>(Connection, ArgsBaseQueryInfo.NewWithLists());
				Lan = new StandardLoadSingle<Lan>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StandardSet = new StandardLoadSingle<StandardSet>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StandardButton = new StandardLoadByRelatedGuid<StandardButton>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StandardButton.SearchGuidFieldName = "StandardSetDeviceGUID";
				StandardDirectory = new StandardLoadSingle<StandardDirectory>(Connection, ArgsBaseQueryInfo.NewWithLists());
				Address = new StandardLoadSingle<Address>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StandardSetAssocFromCALTETIXStation = new StandardLoadByRelatedGuid<DTO.Table.StandardSetCALTETIXStationAssoc.DTOBasic>(Connection, ArgsBaseQueryInfo.NewWithLists());
				StandardSetAssocFromCALTETIXStation.SearchGuidFieldName = "CALTETIXStationGUID";
				CALTETIXAddressAssocFromStandardDirectory = new StandardLoadByRelatedGuid<DTO.Table.StandardDirectoryCALTETIXAddressAssoc.DTOBasic>(Connection, ArgsBaseQueryInfo.NewWithLists());
				CALTETIXAddressAssocFromStandardDirectory.SearchGuidFieldName = "StandardDirectoryGUID";
				SwitchLineParameter = new StandardLoadByRelatedGuid<SwitchLineParameter>(Connection, ArgsBaseQueryInfo.NewWithLists());
				SwitchLineParameter.SearchGuidFieldName = "SwitchGUID";
			}
			catch (System.Exception)
			{
                // Releases the connection and rethrows the original exception, so the caller sees
                // the real failure and gets no half-built manager.
                ObjectHelper.DestroyObject(ref Connection);
				throw;
			}
		}

		#region loading

		#endregion

		#region cache

		/// <summary>
		/// Switch records by GUID, each with its connections and line parameter attached. Entries
		/// are only added, never removed, and live as long as this manager.
		/// </summary>
		readonly Dictionary<System.Guid, SwitchData> m_dictSwitch = new Dictionary<System.Guid, SwitchData>();
		/// <summary>
		/// For GUID G the first call loads the switch row, attaches every SwitchConnection row
		/// whose SwitchGUID is G and the first SwitchLineParameter row for G, then stores the
		/// result. A second call for G returns the same instance with no database access, so
		/// changes made to it are visible to later callers.
		/// </summary>
		public SwitchData LoadSwitch(System.Guid switchGuid)
		{
			SwitchData switchData;
			if (!m_dictSwitch.TryGetValue(switchGuid, out switchData))
			{
				switchData = SwitchData.ForceLoadDataByGuid(switchGuid);
				switchData.Connections = SwitchConnection.LoadAll(switchGuid);
				switchData.Parameter = SwitchLineParameter.TryLoadFirst(switchGuid);
				m_dictSwitch[switchGuid] = switchData;
			}
			return switchData;
		}

		#endregion

		/// <summary>
		/// Loaders go first and the connection last, because each loader was built on that
		/// connection.
		/// </summary>
		protected override void DoDispose()
		{
			ObjectHelper.DestroyObject(ref Device);
			ObjectHelper.DestroyObject(ref Station);
			ObjectHelper.DestroyObject(ref PickupGroup);
			ObjectHelper.DestroyObject(ref Profile);
			ObjectHelper.DestroyObject(ref SetType);
			ObjectHelper.DestroyObject(ref StationAuthorization);
			ObjectHelper.DestroyObject(ref StationLineParameter);
			ObjectHelper.DestroyObject(ref SwitchData);
			ObjectHelper.DestroyObject(ref SwitchConnection);
			ObjectHelper.DestroyObject(ref TelephonyArea);
			ObjectHelper.DestroyObject(ref Zone);
			ObjectHelper.DestroyObject(ref Lan);
			ObjectHelper.DestroyObject(ref StandardSet);
			ObjectHelper.DestroyObject(ref StandardButton);
			ObjectHelper.DestroyObject(ref StandardDirectory);
			ObjectHelper.DestroyObject(ref Address);
			ObjectHelper.DestroyObject(ref StandardSetAssocFromCALTETIXStation);
			ObjectHelper.DestroyObject(ref CALTETIXAddressAssocFromStandardDirectory);
			ObjectHelper.DestroyObject(ref SwitchLineParameter);
			ObjectHelper.DestroyObject(ref Connection);
		}
	}

}
