/*
 * Maps the SwitchFeaturesDetailed view to C# types. SchemaDef holds the view name and twelve
 * column names as constants. SchemaName returns each name bare or qualified with the view name for
 * SQL text. DTOBasic is the row type whose properties are bound to those constants through
 * Reflection and NPoco Column attributes and which implements GUIDField, and Query exposes
 * CommonQuery over DTOBasic. Column names reach the mapping only through the constants, so a
 * renamed column needs only its constant changed.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SwitchFeaturesDetailed
{
    public class SchemaDef
    {
      /// <summary>
      /// Used by the class attributes on DTOBasic and as the prefix in every qualified Fn result.
      /// SchemaName.TableOrViewName repeats the text separately.
      /// </summary>
      public const string TableOrViewName = "SwitchFeaturesDetailed";
      public const string FdGUID = "GUID";
      public const string FdFeatureName = "Feature_Name";
      /// <summary>
      /// "FeatureGuid" and "SwitchGuid" use a different casing from "GUID". Each string copies the
      /// view's own spelling, which is the text that matters for the mapping.
      /// </summary>
      public const string FdFeatureGuid = "FeatureGuid";
      public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
      public const string FdSwitchType = "Switch_Type";
      public const string FdCategory = "Category";
      public const string FdAddFeatureCode = "Add_Feature_Code";
      public const string FdDeleteFeatureCode = "Delete_Feature_Code";
      public const string FdSwitchGuid = "SwitchGuid";
      /// <summary>
      /// Hybrid_Digital maps to a bool, and Add_Sort_Order and Delete_Sort_Order map to int?. These
      /// are the only columns here that are not strings, Guids or bytes.
      /// </summary>
      public const string FdHybridDigital = "Hybrid_Digital";
      public const string FdAddSortOrder = "Add_Sort_Order";
      public const string FdDeleteSortOrder = "Delete_Sort_Order";
   }
   
   /// <summary>
   /// Each Fn method returns the SchemaDef name, prefixed with "SwitchFeaturesDetailed." when
   /// includeTableName is true: FnAddSortOrder(true) gives "SwitchFeaturesDetailed.Add_Sort_Order".
   /// </summary>
   public class SchemaName
   {
      /// <summary>
      /// Must stay equal to SchemaDef.TableOrViewName, because the Fn prefixes come from that
      /// constant and not from this method.
      /// </summary>
      public string TableOrViewName()
      {
         return "SwitchFeaturesDetailed";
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
      public string FnHybridDigital(bool includeTableName = false)
      {
         string f = SchemaDef.FdHybridDigital;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnAddSortOrder(bool includeTableName = false)
      {
         string f = SchemaDef.FdAddSortOrder;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnDeleteSortOrder(bool includeTableName = false)
      {
         string f = SchemaDef.FdDeleteSortOrder;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
   }

   /// <summary>
   /// ExplicitColumns maps only the properties that carry a Column attribute. A new column needs a
   /// SchemaDef constant and both Column attributes on its property.
   /// </summary>
   [Serializable]
   [TableOrViewAttribute(SchemaDef.TableOrViewName)]
   [TableName(SchemaDef.TableOrViewName)]
   [ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      #region Field properties
      /// <summary>
      /// The Guid properties here are non-nullable, so a new instance holds Guid.Empty in GUID,
      /// FeatureGuid and SwitchGuid until they are set.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
      public System.Guid GUID { get; set; }	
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
      /// SwitchType and Category are bytes, ranging from 0 to 255 and 0 by default.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchType)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchType)]
      public byte SwitchType { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCategory)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdCategory)]
      public byte Category { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAddFeatureCode)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdAddFeatureCode)]
      public string AddFeatureCode { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeleteFeatureCode)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdDeleteFeatureCode)]
      public string DeleteFeatureCode { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGuid)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGuid)]
      public System.Guid SwitchGuid { get; set; }	
      /// <summary>
      /// HybridDigital is false on a new instance.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdHybridDigital)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdHybridDigital)]
      public bool HybridDigital { get; set; }	
      /// <summary>
      /// AddSortOrder and DeleteSortOrder are int?, so null is a value distinct from 0. Code that
      /// orders by them has to decide where nulls fall.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAddSortOrder)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdAddSortOrder)]
      public int? AddSortOrder { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeleteSortOrder)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdDeleteSortOrder)]
      public int? DeleteSortOrder { get; set; }	
      #endregion Field properties
      

      #region Convenience methods

      /// <summary>
      /// MemberwiseClone copies every property. All of them are strings, Guids, bytes, a bool or
      /// int?, so the copy shares no mutable state with the original.
      /// </summary>
      public DTOBasic Copy()
      {
        return (DTOBasic)this.MemberwiseClone();
      }

      #endregion Convenience methods
   }

   /// <summary>
   /// Inherits all query support from CommonQuery&lt;DTOBasic&gt;; the composite regions are empty.
   /// </summary>
   public class Query : CommonQuery<DTOBasic>
   {
      #region Composite fields

      #endregion Composite fields
 
      #region Composite queries

      #endregion Composite queries
   }
}
