/*
 * Maps the view "SwitchFeaturesByPackageDetailed" to C# types. SchemaDef holds the view and column
 * names. SchemaName returns those names bare or prefixed with the view. DTOBasic is the row type
 * bound to the columns through Reflection and NPoco Column attributes, and Query exposes
 * CommonQuery over DTOBasic. DTOBasic also implements GUIDField next to IDTOBase and carries a
 * GUID column. Every name flows from the SchemaDef constants, except SchemaName.TableOrViewName,
 * which repeats the view name literally.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SwitchFeatureByPackageDetailed
{
    public class SchemaDef
    {
      /// <summary>
      /// Note the plural "Features". The view name differs from the namespace name
      /// "SwitchFeatureByPackageDetailed", and this string is the one that the attributes and the
      /// qualified names use.
      /// </summary>
      public const string TableOrViewName = "SwitchFeaturesByPackageDetailed";
      public const string FdGUID = "GUID";
      public const string FdFeaturePkgGUID = "FeaturePkgGUID";
      public const string FdFeatureName = "Feature_Name";
      /// <summary>
      /// The spelling varies between "GUID", "FeaturePkgGUID", "FeatureGuid" and "SwitchGuid". Each
      /// constant keeps the view's exact spelling, and the matching Fn method and property follow
      /// it.
      /// </summary>
      public const string FdFeatureGuid = "FeatureGuid";
      public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
      public const string FdSwitchType = "Switch_Type";
      public const string FdCategory = "Category";
      public const string FdAddFeatureCode = "Add_Feature_Code";
      public const string FdDeleteFeatureCode = "Delete_Feature_Code";
      public const string FdSwitchGuid = "SwitchGuid";
   }
   
   /// <summary>
   /// Returns bare names, or names prefixed with "SwitchFeaturesByPackageDetailed." when
   /// includeTableName is true. For example, FnFeaturePkgGUID(true) gives
   /// "SwitchFeaturesByPackageDetailed.FeaturePkgGUID".
   /// </summary>
   public class SchemaName
   {
      /// <summary>
      /// Returns a literal copy of SchemaDef.TableOrViewName. If the view name changes, both must
      /// be changed together.
      /// </summary>
      public string TableOrViewName()
      {
         return "SwitchFeaturesByPackageDetailed";
      }
      public string FnGUID(bool includeTableName = false)
      {
         string f = SchemaDef.FdGUID;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnFeaturePkgGUID(bool includeTableName = false)
      {
         string f = SchemaDef.FdFeaturePkgGUID;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnFeatureName(bool includeTableName = false)
      {
         string f = SchemaDef.FdFeatureName;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnFeatureGuid(bool includeTableName = false)
      {
         string f = SchemaDef.FdFeatureGuid;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnManufacturerFeatureName(bool includeTableName = false)
      {
         string f = SchemaDef.FdManufacturerFeatureName;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnSwitchType(bool includeTableName = false)
      {
         string f = SchemaDef.FdSwitchType;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnCategory(bool includeTableName = false)
      {
         string f = SchemaDef.FdCategory;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnAddFeatureCode(bool includeTableName = false)
      {
         string f = SchemaDef.FdAddFeatureCode;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnDeleteFeatureCode(bool includeTableName = false)
      {
         string f = SchemaDef.FdDeleteFeatureCode;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnSwitchGuid(bool includeTableName = false)
      {
         string f = SchemaDef.FdSwitchGuid;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
   }

   /// <summary>
   /// ExplicitColumns limits mapping to properties that carry a Column attribute, so a property
   /// added without one is not mapped. The class also implements GUIDField as well as IDTOBase.
   /// </summary>
   [Serializable]
   [TableOrViewAttribute(SchemaDef.TableOrViewName)]
   [TableName(SchemaDef.TableOrViewName)]
   [ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      #region Field properties
      /// <summary>
      /// GUID, FeaturePkgGUID, FeatureGuid and SwitchGuid are all non-nullable Guids, so a new
      /// instance holds Guid.Empty in each until they are set.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
      public System.Guid GUID { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeaturePkgGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdFeaturePkgGUID)]
      public System.Guid FeaturePkgGUID { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureName)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureName)]
      public string FeatureName { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureGuid)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureGuid)]
      public System.Guid FeatureGuid { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdManufacturerFeatureName)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdManufacturerFeatureName)]
      public string ManufacturerFeatureName { get; set; }	
      /// <summary>
      /// SwitchType and Category are bytes, each limited to 0 through 255 and 0 on a new instance.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchType)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchType)]
      public byte SwitchType { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCategory)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdCategory)]
      public byte Category { get; set; }	
      /// <summary>
      /// AddFeatureCode and DeleteFeatureCode are plain strings mapped to "Add_Feature_Code" and
      /// "Delete_Feature_Code"; nothing here checks their content.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAddFeatureCode)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdAddFeatureCode)]
      public string AddFeatureCode { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeleteFeatureCode)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdDeleteFeatureCode)]
      public string DeleteFeatureCode { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGuid)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGuid)]
      public System.Guid SwitchGuid { get; set; }	
      #endregion Field properties
      

      #region Convenience methods

      /// <summary>
      /// MemberwiseClone makes a shallow copy. The properties are strings, Guids and bytes only, so
      /// edits to the copy do not reach the original.
      /// </summary>
      public DTOBasic Copy()
      {
        return (DTOBasic)this.MemberwiseClone();
      }

      #endregion Convenience methods
   }

   /// <summary>
   /// Relies entirely on CommonQuery&lt;DTOBasic&gt;; the composite field and query regions are
   /// empty.
   /// </summary>
   public class Query : CommonQuery<DTOBasic>
   {
      #region Composite fields

      #endregion Composite fields
 
      #region Composite queries

      #endregion Composite queries
   }
}
