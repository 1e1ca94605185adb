/*
 * Maps one TollTicketControlNumbers row to an object. Each property names its column from
 * SchemaDef under two attribute sets, the CoreBase Column and the Unique.Lib.NPoco Column, and
 * GUID is the primary key under both.
 */
using System;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.TollTicketControlNumbers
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

    [Column(SchemaDef.FdControlNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdControlNumber)]
    public string ControlNumber { get; set; }

    [Column(SchemaDef.FdStatus)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdStatus)]
    public byte Status { get; set; }

    [Column(SchemaDef.FdTCOGuid)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTCOGuid)]
    public Guid? TCOGuid { get; set; }

    [Column(SchemaDef.FdDateStampForDeleteIn13Months)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdDateStampForDeleteIn13Months)]
    public DateTime DateStampForDeleteIn13Months { get; set; }

    /// <summary>
    /// MemberwiseClone copies every property's value, and each is a value type or an immutable
    /// string, so edits to the copy leave the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
