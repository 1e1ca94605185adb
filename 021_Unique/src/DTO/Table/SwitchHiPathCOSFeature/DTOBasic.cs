/*
 * Represents one row of the Switch HiPath COS Feature table, keyed by a single GUID. Besides the
 * key it holds a feature name, add and delete codes, and three bool flags. Each property carries
 * both the aliased reflection attributes and NPoco's Column, and ExplicitColumns limits NPoco to
 * properties that have one. Copy returns a shallow duplicate.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection;
using Unique.Lib.NPoco;
using DataColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using DataPrimaryKey = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
namespace Unique.DTO.Table.SwitchHiPathCOSFeature
{
// This class was auto-generated
[System.Serializable]
[TableOrView("Switch HiPath COS Feature")]
//==========================================================================
//Add your attributes to this part of the class...
[TableName(SchemaDef.TableOrViewName)]
[PrimaryKey(SchemaDef.FdGUID)]
[ExplicitColumns]
//==========================================================================
public partial class DTOBasic : IDTOBase, GUIDField
{
    /// <summary>
    /// This is the only DataPrimaryKey, matching the class-level PrimaryKey on FdGUID, so both
    /// mappers see the same single-column key.
    /// </summary>
    [DataPrimaryKey]
    [DataColumn(SchemaDef.FdGUID)]
    [Column(SchemaDef.FdGUID)]
    public System.Guid GUID { get; set; }
    
    [DataColumn(SchemaDef.FdCOSFeatureName)]
    [Column(SchemaDef.FdCOSFeatureName)]
    public string COSFeatureName { get; set; }
    
    [DataColumn(SchemaDef.FdAddFeatureCode)]
    [Column(SchemaDef.FdAddFeatureCode)]
    public string AddFeatureCode { get; set; }
    
    [DataColumn(SchemaDef.FdDeleteFeatureCode)]
    [Column(SchemaDef.FdDeleteFeatureCode)]
    public string DeleteFeatureCode { get; set; }
    
    [DataColumn(SchemaDef.FdVoice)]
    [Column(SchemaDef.FdVoice)]
    public bool Voice { get; set; }
    
    [DataColumn(SchemaDef.FdFax)]
    [Column(SchemaDef.FdFax)]
    public bool Fax { get; set; }
    
    [DataColumn(SchemaDef.FdData)]
    [Column(SchemaDef.FdData)]
    public bool Data { get; set; }
    
    //==========================================================================
    //Add your code to this part of the class...
    public DTOBasic Copy()
    {
        // Every member is a string, bool or Guid, so the shallow clone shares nothing that can be
        // changed in place with the source.
        return (DTOBasic)this.MemberwiseClone();
    }
    //==========================================================================
}
}
