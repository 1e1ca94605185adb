' Disposable import contract covering row processing, block processing and the file cost total.
Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
Public Interface IImportType
    Inherits IDisposable

    Sub ProcessRow(ByVal row As DTORawImportRowForLoad)
    Sub ProcessRow_Data(ByVal row As String)
    Sub ProcessCurrentBlock()
    Sub SetFileTotalImportCost()
End Interface
End Namespace
