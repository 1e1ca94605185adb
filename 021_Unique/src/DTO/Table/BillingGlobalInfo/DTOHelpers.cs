/*
 * Supplies a field-by-field equality test for BillingGlobalInfo rows and a factory for the generic
 * query helper bound to this table's DTOBasic and SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingGlobalInfo
{
    #region Supporting Classes

    public class Compare
    {
        /// <summary>
        /// Stops at the first field that differs. Strings compare by value with ==, and two nulls
        /// count as equal. BillIcon is not compared, so two rows that differ only in their icon
        /// bytes still match. A null argument throws NullReferenceException on the first check.
        /// </summary>
        public static bool IsMatch( DTOBasic first, DTOBasic second )
        {
            // Unique PK
            if ( first.GUID != second.GUID )
                return false;

            if ( first.Contact != second.Contact )
                return false;

            if ( first.Street != second.Street )
                return false;

            if ( first.City != second.City )
                return false;

            if ( first.StateProvince != second.StateProvince )
                return false;

            if ( first.ZipPostal != second.ZipPostal )
                return false;

            if ( first.CountryRegion != second.CountryRegion )
                return false;

            if ( first.ContactNumber != second.ContactNumber )
                return false;

            if ( first.WebSite != second.WebSite )
                return false;

            if ( first.BillNoticeTitle != second.BillNoticeTitle )
                return false;

            if ( first.CertifyNoticeText != second.CertifyNoticeText )
                return false;

            return true;
        }
    }

    public class Query :
        CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new InstanceTableQuery; nothing is cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }


    #endregion

}
