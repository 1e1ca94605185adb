/*
 * Maps one TypeOfService row, with GUID as primary key and each column named from SchemaDef under
 * both the CoreBase and Unique.Lib.NPoco Column attributes. Copy returns a MemberwiseClone; every
 * property is a value type or an immutable string, so edits to the copy leave the original
 * unchanged.
 */
using System;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.TypeOfService
{
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
  [Unique.Lib.NPoco.PrimaryKey(nameof(GUID))]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [PrimaryKey]
    [Column(SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID { get; set; }

    [Column(SchemaDef.FdTypeofServiceName)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTypeofServiceName)]
    public string TypeofServiceName { get; set; }

    [Column(SchemaDef.FdTypeofServiceID)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTypeofServiceID)]
    public string TypeofServiceID { get; set; }

    [Column(SchemaDef.FdDescription)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
    public string Description { get; set; }

    [Column(SchemaDef.FdMissionFunded)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdMissionFunded)]
    public bool MissionFunded { get; set; }

    /// <summary>
    /// ImportChargeTypeOverride is the only nullable property here, so a new object starts with
    /// null, while MissionFunded starts false.
    /// </summary>
    [Column(SchemaDef.FdImportChargeTypeOverride)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdImportChargeTypeOverride)]
    public byte? ImportChargeTypeOverride { get; set; }

    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
