/*
 * Gives the import-file table the shared query base class and a factory for a query helper typed
 * by its row class and its column-name class.
 */
using System.Data.Common;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Schema;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.BillingPeriodInvoiceImportFile
{
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>{
	  public  static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
      {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
      }
	}
}
