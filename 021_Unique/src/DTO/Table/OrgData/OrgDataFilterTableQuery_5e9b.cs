/*
 * Maps the OrgData table to row objects, names its columns, compares rows and gives a query
 * helper. It offers three row shapes. DTOBasic is the full row and the type that Copy, Compare and
 * Query work with. DTOBinding inherits DTOBasic and changes only ToString, giving a display label.
 * DTOCustom is a separate class that maps just three of the same columns to the same table.
 * SchemaDef and SchemaName repeat every column name as literals, so renaming a column means
 * changing the property attributes on DTOBasic (and on DTOCustom for its three), SchemaDef and
 * SchemaName together.
 */
using System;
using System.Data.SqlTypes;

using System.Runtime;

using Unique.CoreBase.Root;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.OrgData
{
  #region OrgData_custom
  /// <summary>
  /// Declares no properties of its own. It has all of DTOBasic's properties and overrides only
  /// ToString.
  /// </summary>
  [Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrgData")]
  public class DTOBinding : OrgData.DTOBasic
  {
    /// <summary>
    /// String concatenation treats null as empty. A name of "Ops" with a path of "HQ/Ops" gives
    /// "Ops (HQ/Ops)". A null path gives "Ops ()", and a null name gives " (HQ/Ops)".
    /// </summary>
    public override string ToString()
    {
      return this.OrganizationName + " (" + this.OrganizationPath + ")";
    }
  }
  #endregion
  #region OrgData_table
  /// <summary>
  /// Does not derive from DTOBasic and has no Copy. It declares only GUID, Organization_Name and
  /// Organization_Path, and with ExplicitColumns NPoco reads and writes no other OrgData column
  /// through it.
  /// </summary>
  [Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrgData")]
  [Unique.Lib.NPoco.TableName("OrgData")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOCustom : IDTOBase, GUIDField
  {
    /// <summary>
    /// Unlike DTOBasic.GUID, this property carries no PrimaryKeyAttribute, and the class has no
    /// NPoco PrimaryKey attribute.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
    [Unique.Lib.NPoco.Column("Organization_Name")]
    public string OrganizationName { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")]
    [Unique.Lib.NPoco.Column("Organization_Path")]
    public string OrganizationPath { set; get; }
  }
  #endregion
  /// <summary>
  /// Has one constant for each of DTOBasic's seventeen columns. DTOCustom's three column names are
  /// a subset of them.
  /// </summary>
  public class SchemaDef
  {
    public const string TableOrViewName = "OrgData";
    
    public const string FdGUID = "GUID";
    /// <summary>
    /// Constant names drop the SQL underscores. FdOrganizationLevel is "Organization_Level" and
    /// FdOrgMisc1 is "Org_Misc_1".
    /// </summary>
    public const string FdParentGUID = "ParentGUID";
    public const string FdOrganizationLevel = "Organization_Level";
    public const string FdCode = "Code";
    public const string FdOrganizationName = "Organization_Name";
    public const string FdOrganizationPath = "Organization_Path";
    public const string FdAbbreviation = "Abbreviation";
    public const string FdSortPosition = "Sort_Position";
    public const string FdOrgMisc1 = "Org_Misc_1";
    public const string FdOrgMisc2 = "Org_Misc_2";
    public const string FdOrgMisc3 = "Org_Misc_3";
    public const string FdOrgMisc4 = "Org_Misc_4";
    public const string FdOrgMisc5 = "Org_Misc_5";
    public const string FdCommandingOfficerGUID = "CommandingOfficerGUID";
    public const string FdResourceManagerGUID = "ResourceManagerGUID";
    public const string FdBillingRollup = "Billing_Rollup";
    public const string FdInactive = "Inactive";
}
  /// <summary>
  /// Each Fn method returns the bare column name or, with includeTableName true, the name with
  /// "OrgData." in front. FnSortPosition(true) gives "OrgData.Sort_Position". No quoting is added.
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "OrgData";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string key = "GUID";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnParentGUID(bool includeTableName = false)
    {
      string key = "ParentGUID";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnOrganizationLevel(bool includeTableName = false)
    {
      string key = "Organization_Level";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnCode(bool includeTableName = false)
    {
      string key = "Code";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnOrganizationName(bool includeTableName = false)
    {
      string key = "Organization_Name";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnOrganizationPath(bool includeTableName = false)
    {
      string key = "Organization_Path";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnAbbreviation(bool includeTableName = false)
    {
      string key = "Abbreviation";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnSortPosition(bool includeTableName = false)
    {
      string key = "Sort_Position";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    /// <summary>
    /// The five misc methods differ only in their digit. FnOrgMisc3(true) returns
    /// "OrgData.Org_Misc_3".
    /// </summary>
    public string FnOrgMisc1(bool includeTableName = false)
    {
      string key = "Org_Misc_1";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnOrgMisc2(bool includeTableName = false)
    {
      string key = "Org_Misc_2";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnOrgMisc3(bool includeTableName = false)
    {
      string key = "Org_Misc_3";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnOrgMisc4(bool includeTableName = false)
    {
      string key = "Org_Misc_4";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnOrgMisc5(bool includeTableName = false)
    {
      string key = "Org_Misc_5";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnCommandingOfficerGUID(bool includeTableName = false)
    {
      string key = "CommandingOfficerGUID";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnResourceManagerGUID(bool includeTableName = false)
    {
      string key = "ResourceManagerGUID";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnBillingRollup(bool includeTableName = false)
    {
      string key = "Billing_Rollup";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }

    public string FnInactive(bool includeTableName = false)
    {
      string key = "Inactive";
      
      if (includeTableName)
      {
        key = "OrgData" + "." + key;
      }

      return key;
    }
}
  /// <summary>
  /// The full row. GUID is the primary key for both mappers, and with ExplicitColumns NPoco maps
  /// only the properties below that carry a Column attribute.
  /// </summary>
  [Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrgData")]
  [Unique.Lib.NPoco.TableName("OrgData")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { set; get; }

    /// <summary>
    /// Guid?, so this may be null, while GUID itself may not.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("ParentGUID")]
    [Unique.Lib.NPoco.Column("ParentGUID")]
    public Guid? ParentGUID { set; get; }

    /// <summary>
    /// byte limits the level to 0 to 255. Assigning a larger int needs a cast, which wraps in an
    /// unchecked context, so (byte)256 gives 0.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Level")]
    [Unique.Lib.NPoco.Column("Organization_Level")]
    public byte OrganizationLevel { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Code")]
    [Unique.Lib.NPoco.Column("Code")]
    public string Code { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
    [Unique.Lib.NPoco.Column("Organization_Name")]
    public string OrganizationName { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")]
    [Unique.Lib.NPoco.Column("Organization_Path")]
    public string OrganizationPath { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Abbreviation")]
    [Unique.Lib.NPoco.Column("Abbreviation")]
    public string Abbreviation { set; get; }

    /// <summary>
    /// int?, so null is kept apart from 0 here and in Compare.IsMatch.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Sort_Position")]
    [Unique.Lib.NPoco.Column("Sort_Position")]
    public int? SortPosition { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_1")]
    [Unique.Lib.NPoco.Column("Org_Misc_1")]
    public string OrgMisc1 { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_2")]
    [Unique.Lib.NPoco.Column("Org_Misc_2")]
    public string OrgMisc2 { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_3")]
    [Unique.Lib.NPoco.Column("Org_Misc_3")]
    public string OrgMisc3 { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_4")]
    [Unique.Lib.NPoco.Column("Org_Misc_4")]
    public string OrgMisc4 { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_5")]
    [Unique.Lib.NPoco.Column("Org_Misc_5")]
    public string OrgMisc5 { set; get; }

    /// <summary>
    /// Both CommandingOfficerGUID and ResourceManagerGUID are Guid? and may be null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CommandingOfficerGUID")]
    [Unique.Lib.NPoco.Column("CommandingOfficerGUID")]
    public Guid? CommandingOfficerGUID { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("ResourceManagerGUID")]
    [Unique.Lib.NPoco.Column("ResourceManagerGUID")]
    public Guid? ResourceManagerGUID { set; get; }

    /// <summary>
    /// Billing_Rollup and Inactive are plain bool, so each reads as false when never set.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Rollup")]
    [Unique.Lib.NPoco.Column("Billing_Rollup")]
    public bool BillingRollup { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Inactive")]
    [Unique.Lib.NPoco.Column("Inactive")]
    public bool Inactive { set; get; }
    /// <summary>
    /// A shallow copy into a new object. Every property is a value, a nullable value or an
    /// immutable string, so editing the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic) this.MemberwiseClone();
    }
}
  public class Compare
  {
    /// <summary>
    /// o(1)
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // Compares in declared order and returns at the first difference. A null argument throws
      // NullReferenceException here.
      if (first.GUID != second.GUID)
        return false;
      // Nullable comparison: two nulls match, and null against any Guid does not.
      if (first.ParentGUID != second.ParentGUID)
        return false;
      if (first.OrganizationLevel != second.OrganizationLevel)
        return false;
      // Strings compare ordinally and case-sensitively, so "HQ" and "hq" differ and null differs
      // from "".
      if (first.Code != second.Code)
        return false;
      if (first.OrganizationName != second.OrganizationName)
        return false;
      if (first.OrganizationPath != second.OrganizationPath)
        return false;
      if (first.Abbreviation != second.Abbreviation)
        return false;
      // An unset SortPosition (null) does not match 0.
      if (first.SortPosition != second.SortPosition)
        return false;
      if (first.OrgMisc1 != second.OrgMisc1)
        return false;
      if (first.OrgMisc2 != second.OrgMisc2)
        return false;
      if (first.OrgMisc3 != second.OrgMisc3)
        return false;
      if (first.OrgMisc4 != second.OrgMisc4)
        return false;
      if (first.OrgMisc5 != second.OrgMisc5)
        return false;
      if (first.CommandingOfficerGUID != second.CommandingOfficerGUID)
        return false;
      if (first.ResourceManagerGUID != second.ResourceManagerGUID)
        return false;
      if (first.BillingRollup != second.BillingRollup)
        return false;
      if (first.Inactive != second.Inactive)
        return false;

      // True only when all seventeen properties agree, GUID included.
      return true;
    }
}
  public class Query : CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Returns a new InstanceTableQuery on every call. No instance is kept between calls.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}
}
