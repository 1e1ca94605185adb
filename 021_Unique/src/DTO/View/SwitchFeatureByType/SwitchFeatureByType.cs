/*
 * Maps the SwitchFeatureByType view to C# types. SchemaDef holds its name and column names as
 * constants, and SchemaName turns them into bare or view-qualified strings. DTOBasic is a row type
 * bound to the columns and implementing GUIDField, and Query exposes CommonQuery over DTOBasic.
 * Three of its columns are nullable in DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SwitchFeatureByType
{
    public class SchemaDef
    {
      /// <summary>
      /// The attributes on DTOBasic and the qualified SchemaName results use this constant;
      /// SchemaName.TableOrViewName repeats it as a literal.
      /// </summary>
      public const string TableOrViewName = "SwitchFeatureByType";
      public const string FdGUID = "GUID";
      public const string FdFeatureName = "Feature_Name";
      public const string FdFeatureCodeGUID = "FeatureCodeGUID";
      public const string FdSwitchType = "Switch_Type";
      public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
      public const string FdFeatureCategory = "Feature_Category";
   }
   
   /// <summary>
   /// With includeTableName true, the Fn methods prepend "SwitchFeatureByType." without quoting:
   /// FnFeatureCategory(true) gives "SwitchFeatureByType.Feature_Category", and FnFeatureCategory()
   /// gives "Feature_Category".
   /// </summary>
   public class SchemaName
   {
      public string TableOrViewName()
      {
         return "SwitchFeatureByType";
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
      public string FnFeatureName(bool includeTableName = false)
      {
         string f = SchemaDef.FdFeatureName;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnFeatureCodeGUID(bool includeTableName = false)
      {
         string f = SchemaDef.FdFeatureCodeGUID;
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
      public string FnManufacturerFeatureName(bool includeTableName = false)
      {
         string f = SchemaDef.FdManufacturerFeatureName;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnFeatureCategory(bool includeTableName = false)
      {
         string f = SchemaDef.FdFeatureCategory;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
   }

   /// <summary>
   /// Only properties that carry a Column attribute are mapped, because of ExplicitColumns. Each
   /// property points both Column attributes at the same SchemaDef constant.
   /// </summary>
   [Serializable]
   [TableOrViewAttribute(SchemaDef.TableOrViewName)]
   [TableName(SchemaDef.TableOrViewName)]
   [ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      #region Field properties
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
      public System.Guid GUID { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureName)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureName)]
      public string FeatureName { get; set; }	
      /// <summary>
      /// FeatureCodeGUID, SwitchType and FeatureCategory are nullable, so they may hold null, while
      /// GUID is a plain Guid. Check HasValue before reading .Value.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureCodeGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureCodeGUID)]
      public System.Guid? FeatureCodeGUID { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchType)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchType)]
      public byte? SwitchType { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdManufacturerFeatureName)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdManufacturerFeatureName)]
      public string ManufacturerFeatureName { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFeatureCategory)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureCategory)]
      public byte? FeatureCategory { get; set; }	
      #endregion Field properties
      

      #region Convenience methods

      /// <summary>
      /// MemberwiseClone makes a shallow copy. The properties are strings, Guids and nullable value
      /// types, so the copy is independent of the original.
      /// </summary>
      public DTOBasic Copy()
      {
        return (DTOBasic)this.MemberwiseClone();
      }

      #endregion Convenience methods
   }

   /// <summary>
   /// Query behaviour is inherited unchanged from CommonQuery&lt;DTOBasic&gt;.
   /// </summary>
   public class Query : CommonQuery<DTOBasic>
   {
      #region Composite fields

      #endregion Composite fields
 
      #region Composite queries

      #endregion Composite queries
   }
}
