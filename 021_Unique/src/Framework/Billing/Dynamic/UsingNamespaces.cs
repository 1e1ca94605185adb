// Namespaces that using directives of Framework/Billing/Dynamic files name and that nothing in the
// solution declares; the files use no type of them, so an empty declaration lets each directive stand.
// Framework/Billing/Dynamic/IBillingCommand.cs:
namespace Unique.Framework.Billing.Dynamic.Model.BillingDataQuery { }
// Framework/Billing/Dynamic/Execution/CostTransfer/TransferType.cs:
namespace Unique.CoreBase.Root.DAOCore.SqlHelper { }
namespace Unique.Framework.Billing.Dynamic.Execution.Refund { }
// Framework/Billing/Dynamic/Execution/CostTransfer/ICostTransferInsertOtherFields.cs:
namespace Unique.MetaShared { }
