using System;
using System.Linq;
using Unique.CoreBase.DTO;
using Unique.Framework.Security.Model;

namespace Unique.Framework.BulkImport.RecordType
{
    /// <summary>
    /// Saves the rows of a bulk upload of phones for one kind of switch as records of its import
    /// table (TDTO), as BulkUploadSaveManagerByType does; the subclass of a switch adds its own
    /// fields, checks and match. A switch with nothing more described (CALTETIX 3C) saves through
    /// this class as it is.
    /// </summary>
    class BulkUploadSaveManagerBySwitch<TDTO, TSchema> : BulkUploadSaveManagerByType<TDTO, TSchema>
        where TDTO : class, IDTOBase, Unique.DTO.IDTOBulkImportPhone, new()
        where TSchema : Unique.CAIRS.Common.Schema.Interfaces.IBulkImportRecordBase, new()
    {
        public BulkUploadSaveManagerBySwitch(UserPrivileges p_userPrivileges) : base(p_userPrivileges)
        {
        }

        /// <summary>The address's hexadecimal digits in capitals, without separators ("00:11:22:aa:bb:cc" gives "001122AABBCC").</summary>
        protected static string CleanMacAddress(string macAddress)
        {
            return new string((macAddress ?? string.Empty).Where(Uri.IsHexDigit).ToArray()).ToUpperInvariant();
        }
    }
}
