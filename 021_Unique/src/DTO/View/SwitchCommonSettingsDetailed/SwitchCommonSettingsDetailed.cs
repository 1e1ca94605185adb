/*
 * Maps the SwitchCommonSettingsDetailed view to C# types. SchemaDef holds the view name and column
 * names as constants. SchemaName turns those constants into bare or view-qualified strings for
 * building SQL text. DTOBasic is the row type, whose properties are bound to the same constants
 * through two sets of Column attributes, and Query exposes CommonQuery over that row type. Every
 * mapping reads the SchemaDef constants, so renaming a column means editing one constant, and the
 * property names can stay as they are.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SwitchCommonSettingsDetailed
{
    /// <summary>
    /// The values are const because they feed the attribute arguments on DTOBasic, and those must
    /// be compile-time constants.
    /// </summary>
    public class SchemaDef
    {
      public const string TableOrViewName = "SwitchCommonSettingsDetailed";
      public const string FdSettingCategory = "Setting_Category";
      public const string FdSettingName = "Setting_Name";
      /// <summary>
      /// This column name has no underscore, unlike its neighbours. The string must match the view
      /// exactly, because the property name plays no part in the mapping.
      /// </summary>
      public const string FdSettingGUID = "SettingGUID";
      public const string FdSettingType = "Setting_Type";
      public const string FdInitialValue = "Initial_Value";
      public const string FdDescription = "Description";
      public const string FdHelp = "Help";
      public const string FdDataType = "Data_Type";
   }
   
   /// <summary>
   /// Each Fn method returns its SchemaDef column name. When includeTableName is true, it returns
   /// the view name, a dot and the column, with no quoting: FnHelp(true) gives
   /// "SwitchCommonSettingsDetailed.Help". Instances hold no state.
   /// </summary>
   public class SchemaName
   {
      /// <summary>
      /// Returns a literal instead of reading SchemaDef.TableOrViewName. The two must be kept equal
      /// by hand, or this result will disagree with the prefixes the Fn methods add.
      /// </summary>
      public string TableOrViewName()
      {
         return "SwitchCommonSettingsDetailed";
      }
      public string FnSettingCategory(bool includeTableName = false)
      {
         string f = SchemaDef.FdSettingCategory;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnSettingName(bool includeTableName = false)
      {
         string f = SchemaDef.FdSettingName;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnSettingGUID(bool includeTableName = false)
      {
         string f = SchemaDef.FdSettingGUID;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnSettingType(bool includeTableName = false)
      {
         string f = SchemaDef.FdSettingType;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnInitialValue(bool includeTableName = false)
      {
         string f = SchemaDef.FdInitialValue;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnDescription(bool includeTableName = false)
      {
         string f = SchemaDef.FdDescription;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnHelp(bool includeTableName = false)
      {
         string f = SchemaDef.FdHelp;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnDataType(bool includeTableName = false)
      {
         string f = SchemaDef.FdDataType;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
   }

   /// <summary>
   /// ExplicitColumns restricts NPoco-style mapping to properties that carry a Column attribute. A
   /// new property therefore needs both Column attributes, the Reflection one and the NPoco one, or
   /// one of the two mechanisms will not see it.
   /// </summary>
   [Serializable]
   [TableOrViewAttribute(SchemaDef.TableOrViewName)]
   [TableName(SchemaDef.TableOrViewName)]
   [ExplicitColumns]
   public class DTOBasic : IDTOBase
   {
      #region Field properties
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSettingCategory)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSettingCategory)]
      public string SettingCategory { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSettingName)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSettingName)]
      public string SettingName { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSettingGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSettingGUID)]
      public System.Guid SettingGUID { get; set; }	
      /// <summary>
      /// SettingType is a non-nullable int, and SettingGUID above is a non-nullable Guid. A new
      /// instance holds 0 and Guid.Empty until values are set.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSettingType)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSettingType)]
      public int SettingType { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInitialValue)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdInitialValue)]
      public string InitialValue { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
      public string Description { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdHelp)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdHelp)]
      public string Help { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDataType)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdDataType)]
      public string DataType { get; set; }	
      #endregion Field properties
      

      #region Convenience methods

      /// <summary>
      /// MemberwiseClone makes a shallow copy. Every property is a string, Guid or int, and strings
      /// are immutable, so setting properties on the copy leaves the original unchanged.
      /// </summary>
      public DTOBasic Copy()
      {
        return (DTOBasic)this.MemberwiseClone();
      }

      #endregion Convenience methods
   }

   /// <summary>
   /// All query behaviour comes from CommonQuery&lt;DTOBasic&gt;; the composite regions declare
   /// nothing.
   /// </summary>
   public class Query : CommonQuery<DTOBasic>
   {
      #region Composite fields

      #endregion Composite fields
 
      #region Composite queries

      #endregion Composite queries
   }
}
