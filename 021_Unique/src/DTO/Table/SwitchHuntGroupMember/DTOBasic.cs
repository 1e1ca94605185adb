/*
 * Maps one SwitchHuntGroupMember row: a GUID key, a DirectoryHuntGroupGUID reference, the member
 * as a Guid, and an integer Position. Every property is a value type, so Copy's MemberwiseClone
 * yields a fully independent record.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection;
using Unique.Lib.NPoco;
using DataColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DataPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
namespace Unique.DTO.Table.SwitchHuntGroupMember
{
// This class was auto-generated
[System.Serializable]
[TableOrView("SwitchHuntGroupMember")]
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
    
    [DataColumn(SchemaDef.FdDirectoryHuntGroupGUID)]
    [Column(SchemaDef.FdDirectoryHuntGroupGUID)]
    public System.Guid DirectoryHuntGroupGUID { get; set; }
    
    [DataColumn(SchemaDef.FdMember)]
    [Column(SchemaDef.FdMember)]
    public System.Guid Member { get; set; }
    
    /// <summary>
    /// This class accepts any int for Position, including zero and negative values.
    /// </summary>
    [DataColumn(SchemaDef.FdPosition)]
    [Column(SchemaDef.FdPosition)]
    public int Position { get; set; }
    
    //==========================================================================
    //Add your code to this part of the class...

    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }

    //==========================================================================
}
}
