/*
 * Maps the ServiceManagerFeature table onto the DTOBasic row class, keyed by GUID. Each column
 * name exists twice: as a SchemaDef constant used by the mapping attributes and as a literal in a
 * SchemaName method, so a rename needs both edits. The SQL names use underscores, for instance
 * "Enable_for_Feature" for EnableforFeature, so hand-built SQL must take names from the schema
 * classes. Query.GetHelper pairs the row type with SchemaName, and Copy and Compare.IsMatch act on
 * loaded rows.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ServiceManagerFeature
{
  public class SchemaDef
  {
    public const string TableOrViewName		= "ServiceManagerFeature";
    public const string FdGUID		= "GUID";
    public const string FdFeatureRelatedService		= "Feature_Related_Service";
    public const string FdFeatureName		= "Feature_Name";
    public const string FdEnableforFeature		= "Enable_for_Feature";
    public const string FdFeatureProcessNote		= "Feature_Process_Note";
  }
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "ServiceManagerFeature";
    }
    /// <summary>
    /// Each Fn method returns the bare column name, or the qualified name when includeTableName is
    /// true; FnFeatureName(true) gives "ServiceManagerFeature.Feature_Name".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fnGUID = "GUID";
      if (includeTableName)
      {
        fnGUID = "ServiceManagerFeature." + fnGUID;
      }
      return fnGUID;
    }
    public string FnFeatureRelatedService(bool includeTableName = false)
    {
      string fnFeatureRelatedService = "Feature_Related_Service";
      if (includeTableName)
      {
        fnFeatureRelatedService = "ServiceManagerFeature." + fnFeatureRelatedService;
      }
      return fnFeatureRelatedService;
    }
    public string FnFeatureName(bool includeTableName = false)
    {
      string fnFeatureName = "Feature_Name";
      if (includeTableName)
      {
        fnFeatureName = "ServiceManagerFeature." + fnFeatureName;
      }
      return fnFeatureName;
    }
    public string FnEnableforFeature(bool includeTableName = false)
    {
      string fnEnableforFeature = "Enable_for_Feature";
      if (includeTableName)
      {
        fnEnableforFeature = "ServiceManagerFeature." + fnEnableforFeature;
      }
      return fnEnableforFeature;
    }
    public string FnFeatureProcessNote(bool includeTableName = false)
    {
      string fnFeatureProcessNote = "Feature_Process_Note";
      if (includeTableName)
      {
        fnFeatureProcessNote = "ServiceManagerFeature." + fnFeatureProcessNote;
      }
      return fnFeatureProcessNote;
    }
  }
  /// <summary>
  /// ExplicitColumns makes NPoco map only properties that have its Column attribute. A new property
  /// needs that attribute and the matching ColumnAttribute.
  /// </summary>
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [NPoco.TableName(SchemaDef.TableOrViewName)]
  [NPoco.PrimaryKey(SchemaDef.FdGUID)]
  [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [PrimaryKeyAttribute]
    [ColumnAttribute(SchemaDef.FdGUID)]
    [NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID { get; set; }
    [ColumnAttribute(SchemaDef.FdFeatureRelatedService)]
    [NPoco.Column(SchemaDef.FdFeatureRelatedService)]
    public String FeatureRelatedService { get; set; }
    [ColumnAttribute(SchemaDef.FdFeatureName)]
    [NPoco.Column(SchemaDef.FdFeatureName)]
    public String FeatureName { get; set; }
    /// <summary>
    /// EnableforFeature is a plain bool, so it always holds true or false and cannot represent a
    /// missing value.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdEnableforFeature)]
    [NPoco.Column(SchemaDef.FdEnableforFeature)]
    public bool EnableforFeature { get; set; }
    [ColumnAttribute(SchemaDef.FdFeatureProcessNote)]
    [NPoco.Column(SchemaDef.FdFeatureProcessNote)]
    public String FeatureProcessNote { get; set; }
    /// <summary>
    /// This is a shallow copy, but with only value types and strings inside, edits to the copy do
    /// not reach the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  public class Compare
  {
    /// <summary>
    /// Both arguments must be non-null. String fields compare by value and case, so FeatureName
    /// "Export" against "export" returns false.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.FeatureRelatedService != second.FeatureRelatedService) return false;
      if (first.FeatureName != second.FeatureName) return false;
      if (first.EnableforFeature != second.EnableforFeature) return false;
      if (first.FeatureProcessNote != second.FeatureProcessNote) return false;
      return true;
    }
  }
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
