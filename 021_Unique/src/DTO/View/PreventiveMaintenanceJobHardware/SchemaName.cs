/*
 * Builds column names for query text from the hardware view's SchemaDef constants, with one method
 * per column and the same shape in each. A method starts from the bare name and, only when its
 * flag is true, prefixes the view name and a dot, giving for example
 * "PreventiveMaintenanceJobHardware.Hardware_Type". The class holds no fields, so any instance
 * gives the same answer in any call order. It returns exactly the stored text, with no quoting or
 * bracketing, and it does not check that the column exists.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobHardware {
    using System.Security.Cryptography;
    using System.Data.SqlClient;
    using Unique.CoreBase.DTO;


    /// <summary>
    /// Every method is an instance method even though it reads only constants, so callers need an
    /// object, but any new instance will do.
    /// </summary>
    public class SchemaName {
	    /// <summary>
	    /// Returns "PreventiveMaintenanceJobHardware" as stored, the same prefix the column methods
	    /// put in front of a name.
	    /// </summary>
	    public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

	    /// <summary>
	    /// The task view has a column with this same name. In a statement over both views, pass
	    /// true to get "PreventiveMaintenanceJobHardware.PreventiveMaintenanceJobGUID" and avoid an
	    /// ambiguous reference.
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
	    /// The default call returns "Hardware_Type", and true returns
	    /// "PreventiveMaintenanceJobHardware.Hardware_Type". The prefix is added by plain
	    /// concatenation, so the result is only as valid as the two constants.
	    /// </summary>
	    public string FnHardwareType(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareType;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnVendorName(bool includeTableName = false) {
            string columnName = SchemaDef.FdVendorName;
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

	    public string FnOrganizationPath(bool includeTableName = false) {
            string columnName = SchemaDef.FdOrganizationPath;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// Site and Organization_Name also belong to the task view, so the qualified form is needed
	    /// when both views appear together.
	    /// </summary>
	    public string FnSite(bool includeTableName = false) {
            string columnName = SchemaDef.FdSite;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// GUID exists in both views. FnGUID(true) gives "PreventiveMaintenanceJobHardware.GUID",
	    /// which stays distinct from the task view's "PreventiveMaintenanceJobGenTask.GUID".
	    /// </summary>
	    public string FnGUID(bool includeTableName = false) {
            string columnName = SchemaDef.FdGUID;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareIdentifier(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareIdentifier;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwarePurchaseDate(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwarePurchaseDate;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// From here to FnSiteGUID the returned names carry no underscores, for example
	    /// "HardwareTypeGUID" and "VendorGUID", unlike most neighbouring names. Callers must use
	    /// what these methods return instead of building names by rule.
	    /// </summary>
	    public string FnHardwareTypeGUID(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareTypeGUID;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnVendorGUID(bool includeTableName = false) {
            string columnName = SchemaDef.FdVendorGUID;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnOrganizationGUID(bool includeTableName = false) {
            string columnName = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnSiteGUID(bool includeTableName = false) {
            string columnName = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// The manufacturer, model and user methods each read one distinct constant. Swapping two
	    /// calls therefore selects the wrong column without any error from this class.
	    /// </summary>
	    public string FnHardwareManufacturer(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareManufacturer;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareModelNumber(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareModelNumber;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareModelDescription(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareModelDescription;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareUserName(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareUserName;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareUserPhone(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareUserPhone;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareUserEmail(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareUserEmail;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// Returns "Hardware_Memo" or its qualified form; the method says nothing about the
	    /// column's type or size.
	    /// </summary>
	    public string FnHardwareMemo(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareMemo;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// The numbered date and misc methods differ only in the digit of their constant, so
	    /// Hardware_Date_1 maps to FnHardwareDate1, and so on through Hardware_Misc_5.
	    /// </summary>
	    public string FnHardwareDate1(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareDate1;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareDate2(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareDate2;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareDate3(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareDate3;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareMisc1(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareMisc1;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareMisc2(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareMisc2;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareMisc3(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareMisc3;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    public string FnHardwareMisc4(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareMisc4;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }

	    /// <summary>
	    /// This is the last column method. Each new SchemaDef constant pairs with a method of this
	    /// same shape.
	    /// </summary>
	    public string FnHardwareMisc5(bool includeTableName = false) {
            string columnName = SchemaDef.FdHardwareMisc5;
            if (includeTableName)
            {
		        columnName = SchemaDef.TableOrViewName + "." + columnName;
            }
            return columnName;
        }
    }
}
