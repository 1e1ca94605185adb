/*
 * Maps one SwitchHotLineIndex row: its own GUID key, a switch GUID, an integer index and a
 * destination number. Both attribute sets name GUID as the key. Copy's shallow clone is complete
 * here because every property is a value type.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection;
using Unique.Lib.NPoco;
using DataColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DataPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
namespace Unique.DTO.Table.SwitchHotLineIndex
{
// This class was auto-generated
[System.Serializable]
[TableOrView("SwitchHotLineIndex")]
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
    
    [DataColumn(SchemaDef.FdHotLineIndex)]
    [Column(SchemaDef.FdHotLineIndex)]
    public int HotLineIndex { get; set; }
    
    /// <summary>
    /// Because the destination number is stored as a double, it keeps no leading zeros: a number
    /// entered as 0123 reads back as 123.
    /// </summary>
    [DataColumn(SchemaDef.FdDestinationNumber)]
    [Column(SchemaDef.FdDestinationNumber)]
    public double DestinationNumber { get; set; }
    
    //==========================================================================
    //Add your code to this part of the class...

    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }

    //==========================================================================
}
}
