/*
 * Finds CALTETIX stations whose standard set is flagged for deletion in a given switch sync. The
 * query joins station to association, association to sync request by the set's GUID, and request
 * to sync history, then filters by switch, history, schedule time, record table and delete flag.
 * Each row becomes a DTOSetsToDelete, with the association columns read by their Column
 * attributes. DoLoad creates the query, binds both GUIDs through Load and disposes it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO;
using Unique.DTO.Table;
using Unique.Utilities.DTO.Reflection;

namespace Unique.SwitchAPI.CALTETIX.Query
{
	using CALTETIXStation = Unique.DTO.Table.CALTETIXStation;
	using StandardSetCALTETIXStationAssoc = Unique.DTO.Table.StandardSetCALTETIXStationAssoc;
	using SwitchSyncRequest = Unique.DTO.Table.SwitchSyncRequest;
	using SwitchSyncHistory = Unique.DTO.Table.SwitchSyncHistory;
	/// <summary>
	/// CALTETIX station with its standard set association
	/// </summary>
	public class DTOSetsToDelete : Support.ConfigFile.CALTETIXData.Station, IDTOStandardSetAssoc
	{
		/// <summary>
		/// The Column attribute maps this property from the association table rather than the
		/// station table.
		/// </summary>
		[Column("StandardSetDeviceGUID", "StandardSetCALTETIXStationAssoc")]
		public Guid StandardSetDeviceGUID { get; set; }

		[Column("CALTETIXStationGUID", "StandardSetCALTETIXStationAssoc")]
		public Guid CALTETIXStationGUID { get; set; }

		[Column("CALTETIXStationID", "StandardSetCALTETIXStationAssoc")]
		public string CALTETIXStationID { get; set; }
	}

	/// <summary>
	/// Lists the standard sets scheduled for deletion in a switch sync
	/// </summary>
	public class ListSetsToDelete : BaseManagedQuery<DTOSetsToDelete>
	{
		private int m_posSwitchGuid;
		private int m_posHistoryGuid;

		protected override bool AutoInitCommand
		{
			get { return true; }
		}

		/// <summary>
		/// Both GUID filters start with Guid.Empty, and their positions are stored so Load can bind
		/// real values.
		/// </summary>
		protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
		{
			QuerySchema schema = new QuerySchema();
			AddSelectClause(sqlBuilder);
			sqlBuilder.AddFromClause();
			sqlBuilder.AddInnerJoin(schema.Station.TableOrViewName(), schema.Station.FnGUID(false), schema.Assoc.TableOrViewName(), schema.Assoc.FnCALTETIXStationGUID(false), true, null, false);
			// Matches the request's sync record GUID to the association's standard set device
			// GUID; the table filter below makes sure that GUID refers to a set row.
			sqlBuilder.AddInnerJoin(schema.Assoc.TableOrViewName(), schema.Assoc.FnStandardSetDeviceGUID(false), schema.PendingSync.TableOrViewName(), schema.PendingSync.FnSyncRecordGUID(false), false, null, false);
			// Because this is an inner join, a request without a matching history row is dropped.
			sqlBuilder.AddInnerJoin(schema.PendingSync.TableOrViewName(), schema.PendingSync.FnSwitchSyncHistoryGUID(false), schema.SwitchSyncHistory.TableOrViewName(), schema.SwitchSyncHistory.FnGUID(false), false, null, false);
			sqlBuilder.AddWhereClause();
			m_posSwitchGuid = sqlBuilder.AddSQLExpression(schema.PendingSync.FnSwitchGUID(true), "=", Guid.Empty, DbType.Guid).Value;
			sqlBuilder.AddAndClause();
			m_posHistoryGuid = sqlBuilder.AddSQLExpression(schema.PendingSync.FnSwitchSyncHistoryGUID(true), "=", Guid.Empty, DbType.Guid).Value;
			sqlBuilder.AddAndClause();
			// DateTime.Now is a fixed value read when this method builds the command, not when
			// Load runs, so a reused instance compares against that earlier time.
			sqlBuilder.AddSQLValueOrNullExpression(schema.PendingSync.FnScheduleDateandTime(true), "<=", DateTime.Now, DbType.DateTime);
			sqlBuilder.AddAndClause();
			sqlBuilder.AddSQLExpression(schema.PendingSync.FnSyncRecordTable(true), "=", "StandardSetDevice", DbType.String);
			sqlBuilder.AddAndClause();
			// Only requests that delete their record during sync are returned, not ones that
			// update it.
			sqlBuilder.AddSQLExpression(schema.PendingSync.FnDeleteRecordDuringSync(true), "=", true, DbType.Boolean);
		}

		public static List<DTOSetsToDelete> DoLoad(Guid switchGuid, Guid historyGuid)
		{
			using (ListSetsToDelete query = new ListSetsToDelete())
			{
				return query.Load(switchGuid, historyGuid);
			}
		}

		/// <summary>
		/// Binds both GUIDs at their stored positions, then reads every matching row.
		/// </summary>
		public List<DTOSetsToDelete> Load(Guid switchGuid, Guid historyGuid)
		{
			SetParameter(m_posSwitchGuid, switchGuid);
			SetParameter(m_posHistoryGuid, historyGuid);
			return BaseLoadAll();
		}

		private class QuerySchema
		{
			public CALTETIXStation.SchemaName Station = new CALTETIXStation.SchemaName();
			public StandardSetCALTETIXStationAssoc.SchemaName Assoc = new StandardSetCALTETIXStationAssoc.SchemaName();
			public SwitchSyncRequest.SchemaName PendingSync = new SwitchSyncRequest.SchemaName();
			public SwitchSyncHistory.SchemaName SwitchSyncHistory = new SwitchSyncHistory.SchemaName();
		}
	}  // class
} // namespace
