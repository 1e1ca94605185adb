/*
 * Maps one TollTicketMain row to an object whose properties carry column names from SchemaDef
 * under two attribute sets, the CoreBase Column and the Unique.Lib.NPoco Column, with GUID as
 * primary key in both. Compare reads every property here. A new column therefore needs a SchemaDef
 * constant, both Column attributes, a SchemaName method and a line in Compare.
 */
using System;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.TollTicketMain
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

    [Column(SchemaDef.FdIDNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdIDNumber)]
    public string IDNumber { get; set; }

    [Column(SchemaDef.FdOpeningOperatorNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOpeningOperatorNumber)]
    public string OpeningOperatorNumber { get; set; }

    /// <summary>
    /// OpeningDateTime and ClosingDateTime are nullable, unlike the byte TicketType and
    /// TicketStatus, which read 0 on a newly built object.
    /// </summary>
    [Column(SchemaDef.FdOpeningDateTime)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdOpeningDateTime)]
    public DateTime? OpeningDateTime { get; set; }

    [Column(SchemaDef.FdClosingOperatorNumber)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdClosingOperatorNumber)]
    public string ClosingOperatorNumber { get; set; }

    [Column(SchemaDef.FdClosingDateTime)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdClosingDateTime)]
    public DateTime? ClosingDateTime { get; set; }

    [Column(SchemaDef.FdTicketType)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTicketType)]
    public byte TicketType { get; set; }

    [Column(SchemaDef.FdTicketStatus)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTicketStatus)]
    public byte TicketStatus { get; set; }

    [Column(SchemaDef.FdTollTicketComments)]
    [Unique.Lib.NPoco.Column(SchemaDef.FdTollTicketComments)]
    public string TollTicketComments { get; set; }

    /// <summary>
    /// MemberwiseClone copies each property's value, and all of them are value types or immutable
    /// strings, so edits to the copy leave the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
