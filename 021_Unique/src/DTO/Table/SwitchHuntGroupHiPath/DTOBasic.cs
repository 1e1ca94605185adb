/*
 * Maps a SwitchHuntGroupHiPath row with a GUID key, a switch GUID and a hunt group name, using
 * both attribute sets. ExplicitColumns restricts NPoco to the three Column-tagged properties.
 * Copy's shallow clone suffices, since the only reference member is a string that cannot change in
 * place.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection;
using Unique.Lib.NPoco;
using DataColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DataPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
namespace Unique.DTO.Table.SwitchHuntGroupHiPath
{
// This class was auto-generated
[System.Serializable]
[TableOrView("SwitchHuntGroupHiPath")]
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
    
    [DataColumn(SchemaDef.FdSwitchGUID)]
    [Column(SchemaDef.FdSwitchGUID)]
    public System.Guid SwitchGUID { get; set; }
    
    /// <summary>
    /// Maps to the column "Hunt_Group_Name", the same column name SwitchHuntGroup uses. A query
    /// over both tables needs the qualified names from SchemaName to tell them apart.
    /// </summary>
    [DataColumn(SchemaDef.FdHuntGroupName)]
    [Column(SchemaDef.FdHuntGroupName)]
    public string HuntGroupName { get; set; }
    
    //==========================================================================
    //Add your code to this part of the class...

    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }
    //==========================================================================
}
}
