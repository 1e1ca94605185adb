/*
 * Maps the SwitchGlobalSettingsDetailed view to C# types. SchemaDef holds the view and column
 * names. SchemaName gives those names bare or qualified with the view for SQL text. DTOBasic is a
 * row type bound to the columns by Reflection and NPoco Column attributes, and Query exposes
 * CommonQuery over DTOBasic. The columns are those of SwitchCommonSettingsDetailed plus
 * SwitchGUID, and the same type is used for each shared column.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SwitchGlobalSettingsDetailed
{
    public class SchemaDef
    {
      /// <summary>
      /// The DTOBasic attributes and the qualified Fn results use this constant, while
      /// SchemaName.TableOrViewName holds a separate literal copy of it.
      /// </summary>
      public const string TableOrViewName = "SwitchGlobalSettingsDetailed";
      public const string FdSettingCategory = "Setting_Category";
      public const string FdSettingName = "Setting_Name";
      /// <summary>
      /// "SettingGUID" has no underscore, unlike most names here. It must match the view's column
      /// exactly, because the constant, not the property name, drives the mapping.
      /// </summary>
      public const string FdSettingGUID = "SettingGUID";
      public const string FdSettingType = "Setting_Type";
      /// <summary>
      /// SwitchGUID is the one column that this view adds to the columns of
      /// SwitchCommonSettingsDetailed.
      /// </summary>
      public const string FdSwitchGUID = "SwitchGUID";
      public const string FdInitialValue = "Initial_Value";
      public const string FdDescription = "Description";
      public const string FdHelp = "Help";
      public const string FdDataType = "Data_Type";
   }
   
   /// <summary>
   /// Fn methods return the bare column name, or "SwitchGlobalSettingsDetailed." followed by the
   /// name when includeTableName is true: FnSwitchGUID(true) gives
   /// "SwitchGlobalSettingsDetailed.SwitchGUID".
   /// </summary>
   public class SchemaName
   {
      /// <summary>
      /// Returns a literal. It must be kept equal to SchemaDef.TableOrViewName, or this name will
      /// differ from the prefix that the Fn methods add.
      /// </summary>
      public string TableOrViewName()
      {
         return "SwitchGlobalSettingsDetailed";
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
      public string FnSwitchGUID(bool includeTableName = false)
      {
         string f = SchemaDef.FdSwitchGUID;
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
   /// Only properties that carry a Column attribute are mapped, because of ExplicitColumns. The
   /// class implements IDTOBase only, not GUIDField, and has no GUID column.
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
      /// <summary>
      /// SettingGUID and SwitchGUID are non-nullable Guids, so both hold Guid.Empty on a new
      /// instance until they are set.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSettingGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSettingGUID)]
      public System.Guid SettingGUID { get; set; }	
      /// <summary>
      /// SettingType is a non-nullable int and defaults to 0.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSettingType)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSettingType)]
      public int SettingType { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
      public System.Guid SwitchGUID { get; set; }	
      /// <summary>
      /// InitialValue is stored as a string whatever the setting's type. DataType holds a separate
      /// string, which this class does not interpret.
      /// </summary>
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
      /// MemberwiseClone makes a shallow copy. The properties are strings, Guids and an int, so
      /// changes to the copy do not affect the original.
      /// </summary>
      public DTOBasic Copy()
      {
        return (DTOBasic)this.MemberwiseClone();
      }

      #endregion Convenience methods
   }

   /// <summary>
   /// All behaviour comes from CommonQuery&lt;DTOBasic&gt;; no composite fields or queries are
   /// declared.
   /// </summary>
   public class Query : CommonQuery<DTOBasic>
   {
      #region Composite fields

      #endregion Composite fields
 
      #region Composite queries

      #endregion Composite queries
   }
}
