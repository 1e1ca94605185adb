' Contract for splitting one raw import row into field strings.
Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
Public Interface IDataSeparator
    Function SplitRow(ByVal rawData As String) As String()
End Interface
End Namespace
