using System;
using Unique.Lib.Model.Display;
using AssocDef = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef;
using AssocDTO = Unique.DTO.Table.CALTETIXStationAddressAssoc.DTOBasic;

namespace Unique.Framework.StandardDirectory.Data
{
    /// <summary>
    /// The station address record (CALTETIXStationAddressAssoc) that ties a CALTETIX station to a
    /// CALTETIX address.
    /// </summary>
    public static class QueryCALTETIXStationAddressAssoc
    {
        /// <summary>
        /// The station's record for the address; null when the station has none.
        /// </summary>
        public static AssocDTO TryLoadDTO(Guid caltetixStationGUID, Guid caltetixAddressGUID)
        {
            using (var db = new CairsSqlServerDB())
            {
                return db.FirstOrDefault<AssocDTO>("SELECT * FROM " + AssocDef.TableOrViewName +
                                                   " WHERE " + AssocDef.FdCALTETIXStationGUID + " = @0 AND " + AssocDef.FdCALTETIXAddressGUID + " = @1",
                                                   caltetixStationGUID, caltetixAddressGUID);
            }
        }
    }
}
