' A report section field that also names a billing cycle GUID.
Namespace Helpers.Table.Report.Config
Public Interface IBillingSectionFieldValueClass
    Inherits ISectionFieldValueClass

    Property IncludeForBillingCycleGUID() As System.Guid

End Interface
End Namespace
