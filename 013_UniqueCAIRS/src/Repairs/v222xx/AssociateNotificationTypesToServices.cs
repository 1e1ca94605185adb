/*
 * Converts existing data by creating six notification (event) types and tagging each service
 * manager configuration row with one of them, keyed by service action name. RunConversion stops if
 * any event type already exists, so the conversion runs only once. CreateDefaultNotificationTypes
 * inserts the types and keeps them in _EventTypes, which the association step then reads. A map
 * from action name to type GUID is filled from fixed lists for 911, Billing and Switch Syncs, and
 * every other stored service falls back to System. The map becomes one batched UPDATE command that
 * is executed once.
 */
using System;
using System.Collections.Generic;
using Unique.CAIRS.Common.Schema;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using DAOCore = Unique.CoreBase.Root.DAOCore;
using System.Data.Common;
using Unique.DTO.Table.EventType;
using ServiceManagerDTO = Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic;

namespace Unique.CAIRS.Repairs.v222xx
{
	/// <summary>
	/// A conversion step, driven through the BaseConvertData overrides below.
	/// </summary>
	public class AssociateNotificationTypesToServices : BaseConvertData
	{
		private const string CES_Status = "CES Status";
		private const string Assign_User_Work_Center = "Assign User Work Center";
		private const string Switch_Syncs = "Switch Syncs";
		private const string Billing = "Billing";
		private const string _911 = "911";
		/// <summary>
		/// Because this constant is named System, the bare name System inside the class means this
		/// string, so the framework namespace has to be written as global::System.
		/// </summary>
		private const string System = "System";
		/// <summary>
		/// Filled only by CreateDefaultNotificationTypes and keyed by the constants above. The
		/// association methods index into it, so they must run after that method or the lookups
		/// fail.
		/// </summary>
		private Dictionary<string, DTOBasic> _EventTypes { get; set; }

		public override string NeededVersion => "4.0.14.22204";

		public override string ConversionName => "Associate Notification Types to services";

		public override bool SkipThisConversion => false;

		public override IClsConvertData.RunBeforeOption RunBeforeSetting => IClsConvertData.RunBeforeOption.RunAfterSetup;	

		public override void RunConversion(IConvertDataParams @params)
		{
			// Any row in the event type table counts as "already done", even if it is unrelated to
			// these six defaults.
			if (NotificationTypesAlreadyExist()) return;

			CreateDefaultNotificationTypes();

			AssociateServicesToTypes(@params);
		}

		private bool NotificationTypesAlreadyExist()
		{
			long count = DAOCore.DAODataCommand.CommonQuery<DTOBasic>.Count();
			return count > 0;
		}

		private void CreateDefaultNotificationTypes()
		{
			// Only CES Status and Assign User Work Center are flagged as system types. The System
			// type itself is not flagged.
			_EventTypes = new Dictionary<string, DTOBasic>()
			{
				{ CES_Status, new DTOBasic{GUID = Guid.NewGuid(), Name = CES_Status,IsSystemType = true } },
				{ Assign_User_Work_Center, new DTOBasic{GUID = Guid.NewGuid(), Name = Assign_User_Work_Center,IsSystemType = true } },
				{ Switch_Syncs, new DTOBasic{GUID = Guid.NewGuid(), Name = Switch_Syncs,IsSystemType = false } },
				{ Billing, new DTOBasic{GUID = Guid.NewGuid(), Name = Billing,IsSystemType = false } },
				{ _911, new DTOBasic{GUID = Guid.NewGuid(), Name = _911,IsSystemType = false } },
				{ System, new DTOBasic{GUID = Guid.NewGuid(), Name = System,IsSystemType = false } }
			};


			foreach (var kvp in _EventTypes)
			{
				DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>.Insert(kvp.Value);
			}

		}

		private void AssociateServicesToTypes(IConvertDataParams @params)
		{
			// Dictionary.Add throws on a duplicate key, so no action name may appear twice across
			// the fixed lists.
			var processesToAssociate = new Dictionary<string, Guid>();
			processesToAssociate.Add("911 Interface", _EventTypes[_911].GUID);
			processesToAssociate.Add("Ali File Transfer", _EventTypes[_911].GUID);
			AssociateBillingProcesses(processesToAssociate);
			AssociateSwitchSyncProcesses(processesToAssociate);
			// This call must come last. It only adds services that are not already in the map, so
			// any service named above keeps its specific type.
			AssociateSystemProcesses(processesToAssociate);

			var dao = DAOFactory.CreateGeneralDAOManager();
			var builder = dao.CreateCommandBuilder();

			var smc = new ServiceManagerConfiguration();
			// Each entry appends its own UPDATE ... SET EventTypeGUID = GUID WHERE
			// Service_Action_Name = name statement to the single builder. For example, "Ali File
			// Transfer" gets the 911 GUID. A name that matches no row adds a statement that
			// updates nothing.
			foreach (var kvp in processesToAssociate)
			{
				builder.AddUpdateClause();
				builder.AddRawSQLText(smc.TableName);
				builder.AddLineFeed();

				builder.AddSQLSetExpression(smc[ServiceManagerConfiguration.Fields.EventTypeGUID], Unique.CUtil.Data.IDBQueryAdvisor.Operator.Equals, kvp.Value, global::System.Data.DbType.Guid);
				builder.AddLineFeed();

				builder.AddWhereClause();
				builder.AddSQLExpression(smc[ServiceManagerConfiguration.Fields.Service_Action_Name], Unique.CUtil.Data.IDBQueryAdvisor.Operator.Equals, kvp.Key, global::System.Data.DbType.String);
				builder.AddLineFeed();
			}

			// The whole batch is built into one command and sent in a single round trip.
			using (DbCommand dbc = builder.BuildDbCommand())
			{
				// The value shown is whatever row count ExecuteNonQuery reports for the entire
				// batch, not a count for each statement.
				int associatedCount = dao.ExecutionManager.ExecuteNonQuery(dbc);
				@params.Progress.UpdateStandardMessage($"{associatedCount} records assocated.");
			}
		}


		private void AssociateBillingProcesses(Dictionary<string, Guid> processesToAssociate)
		{
			processesToAssociate.Add("Call Record Auto Archive", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Call Record Old Archive to Flat File Migration", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Change call ownership", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Check UCE Status", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Clear Old UCE Events", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Create Payment Distribution", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Deliver Bills", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Dynamic Billing Manager", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Execute Billing", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Find Overdue Accounts", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Fix BilledAssignment Extension Out of Sync with Call Record Extension", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Reassign Accounts", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Remove Duplicate Account Management Records", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Reprice Calls", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Rollback Billing", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Sync Accounts with Customer Code", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Toll Ticket call match manager", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Toll Ticket Control Numbers Creator", _EventTypes[Billing].GUID);
			processesToAssociate.Add("UCE Collection Monitoring", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Update account status", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Update call record data", _EventTypes[Billing].GUID);
			processesToAssociate.Add("Vendor Media Import Manager", _EventTypes[Billing].GUID);
		}

		private void AssociateSwitchSyncProcesses(Dictionary<string, Guid> processesToAssociate)
		{
			processesToAssociate.Add("AS5300 Switch Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Avaya Data Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Avaya SIP/Registration Device Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Cisco Changes Only Switch Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Cisco Registration Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Cisco Switch Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Data Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("EWSD Data Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Legacy to Standard Record Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("CALTETIX Switch Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Schedule a Recurrence Pattern for the Data Sync", _EventTypes[Switch_Syncs].GUID);
			processesToAssociate.Add("Standard Directory Sync", _EventTypes[Switch_Syncs].GUID);
		}

		private void AssociateSystemProcesses(Dictionary<string, Guid> processesToAssociate)
		{
			// Reads every stored service manager configuration, so each existing service ends up
			// with some type.
			var smList = DAOCore.DAODataCommand.CommonQuery<ServiceManagerDTO>.List(false);
			foreach (var sm in smList)
			{
				Guid guid;
				// TryGetValue keeps a mapping that was set earlier, so only unmatched names fall
				// back to System. For example, a stored "Deliver Bills" stays Billing, while an
				// unlisted name gets the System GUID. A repeated stored name is found on its
				// second pass and is not added again.
				if (!processesToAssociate.TryGetValue(sm.ServiceActionName, out guid))
				{
					guid = _EventTypes[System].GUID;
					processesToAssociate.Add(sm.ServiceActionName, guid);
				}
			}
		}
	}
}
