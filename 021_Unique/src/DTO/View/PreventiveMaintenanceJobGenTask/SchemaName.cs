/*
 * Turns the SchemaDef constants into column names for query text, with one method per column of
 * the view. Each method starts from the bare constant and, only when asked, puts the view name and
 * a dot in front. A caller can use the short form for a single-view query, or the qualified form
 * when several sources share a column name such as GUID or Site. The class keeps no state, so any
 * instance gives the same results and the methods may be called in any order. No quoting or
 * bracketing is added; the text comes back exactly as stored in SchemaDef.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobGenTask {
    using System.Security.Cryptography;
    using System.Data.SqlClient;
    using Unique.CoreBase.DTO;


    /// <summary>
    /// Has no fields and no constructor of its own, so any new instance behaves the same as any
    /// other.
    /// </summary>
    public class SchemaName {
	    /// <summary>
	    /// Returns the bare view name with no schema prefix; it is the same text every column
	    /// method below uses as its prefix.
	    /// </summary>
	    public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

	    /// <summary>
	    /// With the default false the result is just "GUID"; with true it becomes
	    /// "PreventiveMaintenanceJobGenTask.GUID". Every column method below follows this same
	    /// pattern.
	    /// </summary>
	    public string FnGUID(bool includeTableName = false) {
            string columnName = SchemaDef.FdGUID;
            // The flag is the only input; the view name and the column name both come from
            // constants, so the result never depends on earlier calls.
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// The hardware view in this document has a column of the same name, so a statement that
	    /// touches both views needs the qualified form to tell them apart.
	    /// </summary>
	    public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false) {
            string columnName = SchemaDef.FdPreventiveMaintenanceJobGUID;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// Site and Organization_Name also appear in the hardware view's SchemaDef, so pass true
	    /// whenever both views appear in one statement.
	    /// </summary>
	    public string FnSite(bool includeTableName = false) {
            string columnName = SchemaDef.FdSite;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnOrganizationName(bool includeTableName = false) {
            string columnName = SchemaDef.FdOrganizationName;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// The column name "TaskType" has no underscore, while most names here do. The text
	    /// returned is whatever SchemaDef holds, so callers must use these methods rather than
	    /// build names by rule.
	    /// </summary>
	    public string FnTaskType(bool includeTableName = false) {
            string columnName = SchemaDef.FdTaskType;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnTaskStatus(bool includeTableName = false) {
            string columnName = SchemaDef.FdTaskStatus;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnFirstName(bool includeTableName = false) {
            string columnName = SchemaDef.FdFirstName;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnLastName(bool includeTableName = false) {
            string columnName = SchemaDef.FdLastName;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnTaskName(bool includeTableName = false) {
            string columnName = SchemaDef.FdTaskName;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// Only the name is returned; nothing here knows the column's type, so sorting or comparing
	    /// on Priority_Number is left to the query that uses it.
	    /// </summary>
	    public string FnPriorityNumber(bool includeTableName = false) {
            string columnName = SchemaDef.FdPriorityNumber;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnTaskSubject(bool includeTableName = false) {
            string columnName = SchemaDef.FdTaskSubject;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnOpenDate(bool includeTableName = false) {
            string columnName = SchemaDef.FdOpenDate;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnDueDate(bool includeTableName = false) {
            string columnName = SchemaDef.FdDueDate;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnCloseDate(bool includeTableName = false) {
            string columnName = SchemaDef.FdCloseDate;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// This method and FnEstimatedDaysToComplete differ only in the constant they read, so
	    /// changing one SchemaDef value leaves the other method's result untouched.
	    /// </summary>
	    public string FnEstimatedHoursToComplete(bool includeTableName = false) {
            string columnName = SchemaDef.FdEstimatedHoursToComplete;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnEstimatedDaysToComplete(bool includeTableName = false) {
            string columnName = SchemaDef.FdEstimatedDaysToComplete;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// The five misc methods share one shape, and each reads its own numbered constant, so
	    /// General_Task_Misc_1 through General_Task_Misc_5 map one to one onto FnGeneralTaskMisc1
	    /// through FnGeneralTaskMisc5.
	    /// </summary>
	    public string FnGeneralTaskMisc1(bool includeTableName = false) {
            string columnName = SchemaDef.FdGeneralTaskMisc1;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnGeneralTaskMisc2(bool includeTableName = false) {
            string columnName = SchemaDef.FdGeneralTaskMisc2;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnGeneralTaskMisc3(bool includeTableName = false) {
            string columnName = SchemaDef.FdGeneralTaskMisc3;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnGeneralTaskMisc4(bool includeTableName = false) {
            string columnName = SchemaDef.FdGeneralTaskMisc4;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnGeneralTaskMisc5(bool includeTableName = false) {
            string columnName = SchemaDef.FdGeneralTaskMisc5;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnTaskDescription(bool includeTableName = false) {
            string columnName = SchemaDef.FdTaskDescription;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnVendorAwardDate(bool includeTableName = false) {
            string columnName = SchemaDef.FdVendorAwardDate;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// This is the last column method. A new column pairs a constant in SchemaDef with a method
	    /// of this same shape here.
	    /// </summary>
	    public string FnDeliveryDate(bool includeTableName = false) {
            string columnName = SchemaDef.FdDeliveryDate;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }
    }
}
