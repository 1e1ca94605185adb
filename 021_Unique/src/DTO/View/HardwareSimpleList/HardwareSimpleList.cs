/*
 * Gives callers the names of the HardwareSimpleList view and its 27 columns in two forms.
 * SchemaDef holds them as compile-time constants. SchemaName returns the same text from instance
 * methods, and its Fn methods can also put the view name in front so the result reads as a
 * qualified column reference. The two classes keep no state and don't call each other, so the
 * column text is written twice and both copies must change together when the view changes.
 */
namespace Unique.DTO.View.HardwareSimpleList
{
  /// <summary>
  /// Constant strings can be used in attribute arguments and switch cases. C# copies their values
  /// into each assembly that reads them, so a changed name only reaches other assemblies after
  /// those assemblies are rebuilt.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// This is the same text that SchemaName.TableOrViewName() returns and that each Fn method adds
    /// as a prefix, so keep all three in step.
    /// </summary>
    public const string TableOrViewName = "HardwareSimpleList";

    public const string FdHardwareType = "Hardware_Type";

    public const string FdVendorName = "Vendor_Name";

    public const string FdOrganizationName = "Organization_Name";

    public const string FdOrganizationPath = "Organization_Path";

    public const string FdSite = "Site";

    public const string FdGUID = "GUID";

    public const string FdHardwareIdentifier = "Hardware_Identifier";

    public const string FdHardwarePurchaseDate = "Hardware_Purchase_Date";

    /// <summary>
    /// The column text follows the view's own spelling, so some names use underscores
    /// (Hardware_Type) and others don't (HardwareTypeGUID). Because the Fd constant names drop
    /// underscores, a column name has to be read from here and can't be rebuilt from the constant
    /// name.
    /// </summary>
    public const string FdHardwareTypeGUID = "HardwareTypeGUID";

    public const string FdVendorGUID = "VendorGUID";

    public const string FdOrganizationGUID = "OrganizationGUID";

    public const string FdSiteGUID = "SiteGUID";

    public const string FdHardwareManufacturer = "Hardware_Manufacturer";

    public const string FdHardwareModelNumber = "Hardware_Model_Number";

    public const string FdHardwareModelDescription = "Hardware_Model_Description";

    public const string FdHardwareUserName = "Hardware_User_Name";

    public const string FdHardwareUserPhone = "Hardware_User_Phone";

    public const string FdHardwareUserEmail = "Hardware_User_Email";

    public const string FdHardwareMemo = "Hardware_Memo";

    /// <summary>
    /// The numbered date and misc columns have no meaning in this code beyond their position; only
    /// the trailing digit tells them apart.
    /// </summary>
    public const string FdHardwareDate1 = "Hardware_Date_1";

    public const string FdHardwareDate2 = "Hardware_Date_2";

    public const string FdHardwareDate3 = "Hardware_Date_3";

    public const string FdHardwareMisc1 = "Hardware_Misc_1";

    public const string FdHardwareMisc2 = "Hardware_Misc_2";

    public const string FdHardwareMisc3 = "Hardware_Misc_3";

    public const string FdHardwareMisc4 = "Hardware_Misc_4";

    public const string FdHardwareMisc5 = "Hardware_Misc_5";

  }

  /// <summary>
  /// These are instance methods, not constants, so callers need a SchemaName object. None of the
  /// methods reads or writes fields, so one instance can be reused and the calls can be made in any
  /// order.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// Returns the bare view name. Unlike the Fn methods it takes no flag and never adds a prefix.
    /// </summary>
    public string TableOrViewName()
    {
      return "HardwareSimpleList";
    }

    /// <summary>
    /// With the default false the bare column name is returned. With true the view name and a dot
    /// are put in front, so FnHardwareType(true) yields "HardwareSimpleList.Hardware_Type". Neither
    /// form adds brackets or quotes.
    /// </summary>
    public string FnHardwareType(bool includeTableName = false)
    {
      string fieldName = "Hardware_Type";
      // The prefix is written as a literal, not taken from TableOrViewName(), so renaming the view
      // means editing every Fn method as well.
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnVendorName(bool includeTableName = false)
    {
      string fieldName = "Vendor_Name";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnOrganizationName(bool includeTableName = false)
    {
      string fieldName = "Organization_Name";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnOrganizationPath(bool includeTableName = false)
    {
      string fieldName = "Organization_Path";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnSite(bool includeTableName = false)
    {
      string fieldName = "Site";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    /// <summary>
    /// A bare "GUID" column also appears in the intercom views in this namespace set. Pass true
    /// when a query joins such views so that the reference is not ambiguous.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fieldName = "GUID";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareIdentifier(bool includeTableName = false)
    {
      string fieldName = "Hardware_Identifier";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwarePurchaseDate(bool includeTableName = false)
    {
      string fieldName = "Hardware_Purchase_Date";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareTypeGUID(bool includeTableName = false)
    {
      string fieldName = "HardwareTypeGUID";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnVendorGUID(bool includeTableName = false)
    {
      string fieldName = "VendorGUID";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnOrganizationGUID(bool includeTableName = false)
    {
      string fieldName = "OrganizationGUID";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnSiteGUID(bool includeTableName = false)
    {
      string fieldName = "SiteGUID";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareManufacturer(bool includeTableName = false)
    {
      string fieldName = "Hardware_Manufacturer";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareModelNumber(bool includeTableName = false)
    {
      string fieldName = "Hardware_Model_Number";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareModelDescription(bool includeTableName = false)
    {
      string fieldName = "Hardware_Model_Description";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareUserName(bool includeTableName = false)
    {
      string fieldName = "Hardware_User_Name";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareUserPhone(bool includeTableName = false)
    {
      string fieldName = "Hardware_User_Phone";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareUserEmail(bool includeTableName = false)
    {
      string fieldName = "Hardware_User_Email";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareMemo(bool includeTableName = false)
    {
      string fieldName = "Hardware_Memo";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareDate1(bool includeTableName = false)
    {
      string fieldName = "Hardware_Date_1";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareDate2(bool includeTableName = false)
    {
      string fieldName = "Hardware_Date_2";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareDate3(bool includeTableName = false)
    {
      string fieldName = "Hardware_Date_3";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareMisc1(bool includeTableName = false)
    {
      string fieldName = "Hardware_Misc_1";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareMisc2(bool includeTableName = false)
    {
      string fieldName = "Hardware_Misc_2";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareMisc3(bool includeTableName = false)
    {
      string fieldName = "Hardware_Misc_3";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    public string FnHardwareMisc4(bool includeTableName = false)
    {
      string fieldName = "Hardware_Misc_4";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

    /// <summary>
    /// This is the last per-column method, and all of them follow the same pattern. A new column
    /// needs a matching SchemaDef constant and a method built like this one.
    /// </summary>
    public string FnHardwareMisc5(bool includeTableName = false)
    {
      string fieldName = "Hardware_Misc_5";
      if (includeTableName)
        fieldName = "HardwareSimpleList." + fieldName;
      return fieldName;
    }

  }
}
