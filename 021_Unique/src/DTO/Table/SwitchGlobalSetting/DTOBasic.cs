/*
 * Maps one SwitchGlobalSetting row to an object tagged twice: once through the aliased reflection
 * attributes and once with NPoco's TableName, PrimaryKey, ExplicitColumns and Column. The row is
 * keyed by the pair of setting and switch rather than a single GUID. Copy returns a field-by-field
 * duplicate.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection;
using Unique.Lib.NPoco;
using DataColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DataPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
namespace Unique.DTO.Table.SwitchGlobalSetting
{
// This class was auto-generated
[System.Serializable]
[TableOrView("SwitchGlobalSetting")]
//==========================================================================
//Add your attributes to this part of the class...
[TableName(SchemaDef.TableOrViewName)]
[PrimaryKey(SchemaDef.FdSettingGUID + "," + SchemaDef.FdSwitchGUID)]
[ExplicitColumns]
//==========================================================================
public partial class DTOBasic : IDTOBase
{
    /// <summary>
    /// SettingGUID and SwitchGUID both carry DataPrimaryKey. The class-level key string
    /// SchemaDef.FdSettingGUID + "," + SchemaDef.FdSwitchGUID resolves to "SettingGUID,SwitchGUID",
    /// so both attribute sets name the same two-column key.
    /// </summary>
    [DataPrimaryKey]
    [DataColumn(SchemaDef.FdSettingGUID)]
    [Column(SchemaDef.FdSettingGUID)]
    public System.Guid SettingGUID { get; set; }
    
    [DataColumn(SchemaDef.FdSettingType)]
    [Column(SchemaDef.FdSettingType)]
    public int SettingType { get; set; }
    
    [DataPrimaryKey]
    [DataColumn(SchemaDef.FdSwitchGUID)]
    [Column(SchemaDef.FdSwitchGUID)]
    public System.Guid SwitchGUID { get; set; }
    
    [DataColumn(SchemaDef.FdInitialValue)]
    [Column(SchemaDef.FdInitialValue)]
    public string InitialValue { get; set; }
    
    //==========================================================================
    //Add your code to this part of the class...
      public DTOBasic Copy()
      {
          // MemberwiseClone copies each value. The only reference member is the InitialValue
          // string, which cannot change in place, so setting it on the copy leaves the source
          // untouched.
          return (DTOBasic)this.MemberwiseClone();
      }

      //==========================================================================
}
}
