' Shared base for the import helpers that create a missing item and link it to a new billed
' assignment. It supplies the billed assignment insert, the invoice note text and the default site
' GUID, and leaves the item record and its link row to subclasses. ItemType and InvoiceAndFileInfo
' have to be set before use. The factory sets ItemType, while GetNewNote and DefaultSiteGuid read
' InvoiceAndFileInfo.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
    Public MustInherit Class CreateItemTypeHelperBase
        Implements ICreateItemTypeHelper
        Public Property ItemType As DTO.Table.BilledAssignment.ItemType Implements ICreateItemTypeHelper.ItemType

        Public Property InvoiceAndFileInfo As InvoiceAndFile Implements ICreateItemTypeHelper.InvoiceAndFileInfo

        ''' <summary>
        ''' Reads InvoiceAndFileInfo.Invoice, so it throws a NullReferenceException when
        ''' InvoiceAndFileInfo has not been set.
        ''' </summary>
        Protected Function GetNewNote() As String
            Return "Automatic import from Vendor Invoice.  Invoice Number: " & InvoiceAndFileInfo.Invoice.InvoiceNumber
        End Function

        Public MustOverride Function CreatePrimaryRecord(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Guid Implements ICreateItemTypeHelper.CreatePrimaryRecord

        ''' <summary>
        ''' Stores the import time as InstallDate and the helper's ItemType, which the factory
        ''' assigns. Only the new GUID is returned, for linking the item through
        ''' CreateBilledAssnAssoc.
        ''' </summary>
        Public Overridable Function CreateBilledAssignment(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Guid Implements ICreateItemTypeHelper.CreateBilledAssignment
            Dim newBilledAssn As New DTO.Table.BilledAssignment.DTOBasic

            newBilledAssn.GUID = Guid.NewGuid
            newBilledAssn.InstallDate = Date.Now
            newBilledAssn.ItemNumberorName = numberToImport

            newBilledAssn.ItemType = ItemType

            DAODataCommand.CommonTableQuery(Of DTO.Table.BilledAssignment.DTOBasic).Insert(newBilledAssn)

            Return newBilledAssn.GUID
        End Function

        Public MustOverride Sub CreateBilledAssnAssoc(billedAssnGuid As Guid, recordGuid As Guid) Implements ICreateItemTypeHelper.CreateBilledAssnAssoc

        ''' <summary>
        ''' The default answer is True without a query. The cell phone number helper overrides it
        ''' with a lookup and also returns True from TestSeparatelyForPrimaryRecord.
        ''' </summary>
        Public Overridable Function PrimaryRecordExists(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Boolean Implements ICreateItemTypeHelper.PrimaryRecordExists
            Return True
        End Function

        Protected ReadOnly Property DefaultSiteGuid As Guid
            Get
                ' Calling .Value on the nullable DefaultSiteGUID throws an
                ' InvalidOperationException when the template has no default site. Every create
                ' that uses this property then fails.
                Return InvoiceAndFileInfo.TemplateManager.Template.DefaultSiteGUID.Value
            End Get
        End Property

        ''' <summary>
        ''' False here; the cell phone number helper overrides it to return True.
        ''' </summary>
        Public Overridable ReadOnly Property TestSeparatelyForPrimaryRecord As Boolean Implements ICreateItemTypeHelper.TestSeparatelyForPrimaryRecord
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace
