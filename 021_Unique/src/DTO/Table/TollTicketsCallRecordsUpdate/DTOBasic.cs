/*
 * Maps one TollTicketsCallRecordsUpdate row: a GUID primary key and two byte columns, each named
 * from SchemaDef under both the CoreBase and Unique.Lib.NPoco Column attributes. Copy returns a
 * MemberwiseClone, which is independent of the original since every property is a value type.
 */
using System;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.TollTicketsCallRecordsUpdate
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

    [Column(SchemaDef.FdCallRecordUpdateStatus)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdCallRecordUpdateStatus)]
    public byte CallRecordUpdateStatus { get; set; }

    [Column(SchemaDef.FdTollTicketType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTollTicketType)]
    public byte TollTicketType { get; set; }

    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
