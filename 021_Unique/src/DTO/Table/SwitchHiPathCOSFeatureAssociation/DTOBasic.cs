/*
 * Represents one SwitchHiPathCOSFeatureAssociation row: its own GUID key plus two Guid references,
 * COSGUID and COSFeatureGUID. Because every property is a Guid value, Copy's shallow clone is a
 * fully independent record.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection;
using Unique.Lib.NPoco;
using DataColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DataPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
namespace Unique.DTO.Table.SwitchHiPathCOSFeatureAssociation
{
// This class was auto-generated
[System.Serializable]
[TableOrView("SwitchHiPathCOSFeatureAssociation")]
//==========================================================================
//Add your attributes to this part of the class...
[TableName(SchemaDef.TableOrViewName)]
[PrimaryKey(SchemaDef.FdGUID)]
[ExplicitColumns]
//==========================================================================
public partial class DTOBasic : IDTOBase, GUIDField
{
    /// <summary>
    /// The key is the row's own GUID, not the pair of linked GUIDs. Nothing in this class stops two
    /// rows from holding the same COSGUID and COSFeatureGUID pair.
    /// </summary>
    [DataPrimaryKey]
    [DataColumn(SchemaDef.FdGUID)]
    [Column(SchemaDef.FdGUID)]
    public System.Guid GUID { get; set; }
    
    [DataColumn(SchemaDef.FdCOSGUID)]
    [Column(SchemaDef.FdCOSGUID)]
    public System.Guid COSGUID { get; set; }
    
    [DataColumn(SchemaDef.FdCOSFeatureGUID)]
    [Column(SchemaDef.FdCOSFeatureGUID)]
    public System.Guid COSFeatureGUID { get; set; }
    
    //==========================================================================
    //Add your code to this part of the class...

    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }

    //==========================================================================
}
}
