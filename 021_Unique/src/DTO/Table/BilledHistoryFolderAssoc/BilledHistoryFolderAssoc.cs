/*
 * Gives row comparison and a query helper for the BilledHistoryFolderAssoc table, whose rows carry
 * a GUID, a billing account GUID, a billed history GUID and a folder name.
 */
namespace Unique.DTO.Table.BilledHistoryFolderAssoc
{
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;


    #region Comapare Methods

    public class Compare
    {
        /// <summary>
        /// Returns false at the first of the four fields that differs; a null argument throws on
        /// the first read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.BillingAccountGUID != second.BillingAccountGUID)
                return false;

            if (first.BilledHistoryGUID != second.BilledHistoryGUID)
                return false;

            if (first.FolderName != second.FolderName)
                return false;




            return true;
        }
    }
    #endregion

    #region Query

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
