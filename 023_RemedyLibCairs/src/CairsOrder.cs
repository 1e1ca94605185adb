/*
 * Links Remedy tickets to CAIRS work orders stored through CairsSqlServerDB. CreateNewCairsOrder
 * copies a WorkOrderMain record into a DTOBasic under a workflow GUID and passes it to
 * CreateEntireOrder. FromRemedyOrderNumber and GetOrdersFromService find orders by the Remedy
 * number kept in Order_Trouble_Misc_30. SetCairsTicketStatus writes a Remedy status into the
 * matching order and adds an activity note. SetClosedInRemedy stamps Order_Trouble_Misc_28, and
 * GetOrdersFromService filters on that field, so stamped orders drop out of later fetches.
 */
namespace Remedy.Lib.Cairs
{
	#region | Using  |

	using global::Remedy.Lib.Models;
	using global::Remedy.Lib.Remedy;
	using global::Remedy.Lib.Util;
	using System;
	using System.Collections.Generic;
	using System.Reflection;
	using Unique.DTO.Table;
	using Unique.DTO.Table.WorkOrderMain;
	using Unique.Framework.Orders.Data;
	using Unique.Lib.Model.Display;

	#endregion | Using  |

	public class CairsOrder
	{
		#region | Private |

		// Rci Private
		private static RCISettings m_RCISettings;

		// Rci Properties
		private Guid WorkFlowGuid { get; set; }

		#endregion | Private |

		#region | Constructor |

		public CairsOrder(RCISettings rciSettings)
		{
			m_RCISettings = rciSettings;
		}

		#endregion | Constructor |

		#region | Methods |

		public void CairsOrderFlow(Guid workFlowGuid)
		{
			WorkFlowGuid = workFlowGuid;
		}

		/// <summary>
		/// Returns Success once CreateNewOrder finishes, or an Error with the exception message if
		/// mapping or creation throws. The creator is disposed either way.
		/// </summary>
		public Result CreateNewCairsOrder(WorkOrderMain cairsWorkOrder, Guid workFlowGuid)
		{
			WorkFlowGuid = workFlowGuid;
			CreateEntireOrder _createEntireOrder = new CreateEntireOrder();
			try
			{
				Unique.DTO.Table.WorkOrderMain.DTOBasic newCairsWorkOrder = MapNPocoToDTO(cairsWorkOrder);
				_createEntireOrder.CreateNewOrder(newCairsWorkOrder);
				return Result.Success();
			}
			catch (Exception e)
			{
				return Result.Error($"Error creating the CAIRS ticket. {e.Message}");
			}
			finally
			{
				_createEntireOrder?.Dispose();
			}
		}

		/// <summary>
		/// Copies ten fields by hand, then uses reflection to copy every public POCO property whose
		/// name without underscores matches a DTO property, for example Open_Date to OpenDate.
		/// Properties with no match are skipped, and the reflection pass runs after the explicit
		/// assignments.
		/// </summary>
		private Unique.DTO.Table.WorkOrderMain.DTOBasic MapNPocoToDTO(WorkOrderMain cairsWorkOrder)
		{
			Unique.DTO.Table.WorkOrderMain.DTOBasic newCairsWorkOrder = new Unique.DTO.Table.WorkOrderMain.DTOBasic();
			newCairsWorkOrder.WorkFlowGUID = WorkFlowGuid;
			newCairsWorkOrder.SiteGUID = cairsWorkOrder.SiteGUID;
			newCairsWorkOrder.CreatedByUserGUID = cairsWorkOrder.Created_By_User_GUID;
			newCairsWorkOrder.OpenDate = cairsWorkOrder.Open_Date;
			newCairsWorkOrder.SystemOpenDate = cairsWorkOrder.System_Open_Date;
			newCairsWorkOrder.CurrentStatus = cairsWorkOrder.Current_Status;
			newCairsWorkOrder.IsTroubleTicket = cairsWorkOrder.IsTroubleTicket;
			newCairsWorkOrder.CurrentTimeFrame = cairsWorkOrder.Current_Time_Frame;
			newCairsWorkOrder.OrderTroubleMisc30 = cairsWorkOrder.Order_Trouble_Misc_30;
			newCairsWorkOrder.OrderTroubleMisc29 = cairsWorkOrder.Order_Trouble_Misc_29;

			// The following is troubling towards a dangerous violation.
			// If the properties in the POCOs and DTOs are changed, this will no longer work unless it's adjusted.
			// For now, the above lines are also required.
			PropertyInfo[] pocoProperties = cairsWorkOrder.GetType().GetProperties();
			foreach (PropertyInfo pocoProperty in pocoProperties)
			{
				PropertyInfo dtoProperty = newCairsWorkOrder.GetType().GetProperty(RemoveUnderscores(pocoProperty.Name));
				if (dtoProperty != null)
				{
					// SetValue throws if the two property types differ, and CreateNewCairsOrder
					// turns that into an Error result.
					dtoProperty.SetValue(newCairsWorkOrder, pocoProperty.GetValue(cairsWorkOrder));
				}
			}

			return newCairsWorkOrder;
		}

		private string RemoveUnderscores(string input)
		{
			// Remove WorkOrderMain POCO `_` underscores to match the properties in the DTO.WorkOrderMain.
			// This allows to set the properties automatically with little tears and headaches at the cost of some dangers like discussed above.
			return input.Replace("_", "");
		}

		#endregion | Methods |

		#region | Static Methods |

		/// <summary>
		/// Returns the newest order whose Order_Trouble_Misc_30 equals the Remedy number, or null
		/// if none match. The descending System_Open_Date sort puts the newest order at index 0.
		/// </summary>
		public static WorkOrderMain FromRemedyOrderNumber(string remedyOrderNumber)
		{
			// Get latest to avoid duplicates if they exist.
			string searchText = "WHERE Order_Trouble_Misc_30 = @0 ORDER BY System_Open_Date DESC";
			List<WorkOrderMain> orders = CairsSqlServerDB.Record<WorkOrderMain>.Fetch(searchText, remedyOrderNumber);
			if (orders == null || orders.Count == 0)
			{
				return null;
			}
			else
			{
				// Get first or latest order found.
				return orders[0];
			}
		}

		/// <summary>
		/// Throws and logs if Qualification is null or empty, or if it contains a semicolon or the
		/// words delete or update in any letter case. Otherwise it returns the orders matched by
		/// Qualification plus the fixed filters.
		/// </summary>
		public List<WorkOrderMain> GetOrdersFromService(RemedyService service)
		{
			// We need additional checks to make sure the "hacking" doesn't happen on this Qualification that we are adding to the query.
			if (string.IsNullOrEmpty(service.Qualification))
			{
				string message = $"Qualification is required when setting work order status. Error for service name {service.RemedyServiceName}.";
				Logger.Error(message, m_RCISettings);
				throw new Exception(message);
			}
			if ((service.Qualification.Contains(";") || service.Qualification.ToLower().Contains("delete") || service.Qualification.ToLower().Contains("update")))
			{
				string message = $"Qualification text in service {service.RemedyServiceName} has dangerous characters.";
				Logger.Error(message, m_RCISettings);
				throw new Exception(message);
			}

			string trouble = service.IsTrouble ? "1" : "0";
			// Qualification must supply the leading WHERE, since the appended text begins with
			// AND. The added clause keeps only orders with a Remedy number, the service's trouble
			// flag, and an empty Order_Trouble_Misc_28.
			string searchText = service.Qualification + $" AND (Order_Trouble_Misc_30 IS NOT NULL AND IsTroubleTicket = " + trouble + " AND (Order_Trouble_Misc_28 IS NULL OR Order_Trouble_Misc_28 = ''))";
			return CairsSqlServerDB.Record<WorkOrderMain>.Fetch(searchText);
		}

		/// <summary>
		/// Ignores null input. Otherwise it writes a timestamp note, cut to 50 characters, into
		/// Order_Trouble_Misc_28, which removes the order from GetOrdersFromService results.
		/// </summary>
		public static void SetClosedInRemedy(WorkOrderMain cairsOrder)
		{
			if (cairsOrder == null) return;
			cairsOrder.Order_Trouble_Misc_28 = StringUtils.SetMaxLength($"Updated Remedy ticket status on {DateTime.Now}", 50);
			cairsOrder.Save();
		}

		/// <summary>
		/// Returns true only when all of these hold: the Remedy status parses as a CurrentStatus
		/// name or number, an order with that Remedy number and trouble flag exists at a different
		/// status, and both the order and the activity record save. Each failure is logged and
		/// returns false.
		/// </summary>
		public bool SetCairsTicketStatus(KeyValuePair<int, List<FieldMap>> remedyTicket, string remedyTicketNumber, RemedyService service)
		{
			string trouble = service.IsTrouble ? "1" : "0";
			string remedyTicketStatus = FieldMap.GetValueFromSpecialField(FieldMap.SpecialField.Status, remedyTicket.Value);
			string remedyTicketStatusReason = FieldMap.GetValueFromSpecialField(FieldMap.SpecialField.Status_Reason, remedyTicket.Value);
			Unique.DTO.Table.WorkOrderMain.CurrentStatus ticketStatus;
			if (!Enum.TryParse(remedyTicketStatus, out ticketStatus))
			{
				Logger.Error($"The status value passed in {remedyTicketStatus} is not a valid CAIRS Work Order status value. The CAIRS ticket with Remedy number {remedyTicketNumber} status was not updated.", m_RCISettings);
				return false;
			}

			// The current status should be something other than the ticket status.
			// Not really concerned to continue if fields are false.
			string searchText = "WHERE Order_Trouble_Misc_30 = @0 AND IsTroubleTicket = " + trouble + "  AND Current_Status <> @1";
			WorkOrderMain cairsOrder = CairsSqlServerDB.Record<WorkOrderMain>.SingleOrDefault(searchText, remedyTicketNumber, (byte)ticketStatus);
			if (cairsOrder == null)
			{
				Logger.Info($"CAIRS Ticket with Remedy number {remedyTicketNumber} was either not found in CAIRS or the ticket status has already been updated.", m_RCISettings);
				return false;
			}

			try
			{
				// Both close dates are set whatever the new status is.
				cairsOrder.Current_Status = (byte)ticketStatus;
				cairsOrder.Order_Trouble_Misc_27 = StringUtils.SetMaxLength($"Set to {ticketStatus} on {DateTime.Now}", 50);
				cairsOrder.Close_Date = DateTime.Now;
				cairsOrder.System_Close_Date = DateTime.Now;
				cairsOrder.Save();
			}
			catch (Exception e)
			{
				Logger.Error($"Error updating the status of CAIRS ticket {cairsOrder.Order_Number} with Remedy number {remedyTicketNumber}. The CAIRS ticket status was not updated. {e.Message}", e, m_RCISettings);
				return false;
			}

			// This runs after the order is saved, so a failure from here on leaves the order
			// already updated. If no user is returned, the activity is recorded under Guid.Empty.
			User_Main rciCairsUser = CairsValues.GetCAIRSUser(m_RCISettings);
			try
			{
				WorkOrderActivity workOrderActivity = new WorkOrderActivity();
				workOrderActivity.OrderGUID = cairsOrder.GUID;
				workOrderActivity.SrcCode = 0;
				workOrderActivity.Activity_Date = DateTime.Now;
				workOrderActivity.UserGUID = rciCairsUser == null ? Guid.Empty : rciCairsUser.GUID;
				workOrderActivity.Order_Status = (byte)ticketStatus;
				workOrderActivity.Work_Center_Status = (byte)ticketStatus;
				workOrderActivity.Activity_Note = $"Status set to {ticketStatus.ToString()} by RCI on {DateTime.Now.ToString()} with note '{remedyTicketStatusReason}'";
				workOrderActivity.OrderWorkCenterGUID = null;
				workOrderActivity.Save();
			}
			catch (Exception e)
			{
				Logger.Error($"Error adding the WorkOrderActivity record for the CAIRS ticket {cairsOrder.Order_Number} with Remedy number {remedyTicketNumber}. The CAIRS ticket status was updated but an activity note was not added. {e.Message}", e, m_RCISettings);
				return false;
			}

			return true;
		}

		#endregion | Methods |
	}
}
