/*
 * Maps one SwitchHuntGroup row: a GUID key, two Guid references named PilotMember and SwitchGUID,
 * and five text columns for name, type, description, CXGroup and ring type. Each property is
 * tagged for both the reflection layer and NPoco, and ExplicitColumns keeps NPoco from mapping any
 * property without Column. Copy returns a shallow clone.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection;
using Unique.Lib.NPoco;
using DataColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DataPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
namespace Unique.DTO.Table.SwitchHuntGroup
{
// This class was auto-generated
[System.Serializable]
[TableOrView("SwitchHuntGroup")]
//==========================================================================
//Add your attributes to this part of the class...
[TableName(SchemaDef.TableOrViewName)]
[PrimaryKey(SchemaDef.FdGUID)]
[ExplicitColumns]
//==========================================================================
public partial class DTOBasic : IDTOBase, GUIDField
{
    [DataPrimaryKey]
    [DataColumn(SchemaDef.FdGUID)]
    [Column(SchemaDef.FdGUID)]
    public System.Guid GUID { get; set; }
    
    /// <summary>
    /// PilotMember holds a Guid, not a name or number, and SchemaDef maps it to the column
    /// "Pilot_Member".
    /// </summary>
    [DataColumn(SchemaDef.FdPilotMember)]
    [Column(SchemaDef.FdPilotMember)]
    public System.Guid PilotMember { get; set; }
    
    [DataColumn(SchemaDef.FdSwitchGUID)]
    [Column(SchemaDef.FdSwitchGUID)]
    public System.Guid SwitchGUID { get; set; }
    
    [DataColumn(SchemaDef.FdHuntGroupName)]
    [Column(SchemaDef.FdHuntGroupName)]
    public string HuntGroupName { get; set; }
    
    [DataColumn(SchemaDef.FdHuntGroupType)]
    [Column(SchemaDef.FdHuntGroupType)]
    public string HuntGroupType { get; set; }
    
    [DataColumn(SchemaDef.FdDescription)]
    [Column(SchemaDef.FdDescription)]
    public string Description { get; set; }
    
    [DataColumn(SchemaDef.FdCXGroup)]
    [Column(SchemaDef.FdCXGroup)]
    public string CXGroup { get; set; }
    
    [DataColumn(SchemaDef.FdRingType)]
    [Column(SchemaDef.FdRingType)]
    public string RingType { get; set; }
    //==========================================================================
    //Add your code to this part of the class...

    public DTOBasic Copy()
    {
      // The clone shares the five strings with the source. This is harmless because strings cannot
      // be changed in place, so setting one on the copy leaves the source untouched.
      return (DTOBasic)this.MemberwiseClone();
    }
    //==========================================================================
}
}
