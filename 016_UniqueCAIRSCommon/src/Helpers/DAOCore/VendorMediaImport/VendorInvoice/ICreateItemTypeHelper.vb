' Contract for helpers that create billed assignment records for one item type from a matched
' customer code item and the number being imported.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
Public Interface ICreateItemTypeHelper
    Property InvoiceAndFileInfo() As InvoiceAndFile
    Property ItemType() As DTO.Table.BilledAssignment.ItemType
    Function CreatePrimaryRecord(ByVal matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, ByVal numberToImport As String) As Guid

    Function CreateBilledAssignment(ByVal matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, ByVal numberToImport As String) As Guid

    ''' <summary>
    ''' Both arguments are Guid, billed assignment first, so swapping them still compiles.
    ''' </summary>
    Sub CreateBilledAssnAssoc(ByVal billedAssnGuid As Guid, ByVal recordGuid As Guid)
    ReadOnly Property TestSeparatelyForPrimaryRecord() As Boolean
    Function PrimaryRecordExists(ByVal matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, ByVal numberToImport As String) As Boolean
End Interface
End Namespace
