' Decides which billed-assignment item type to write into an imported invoice row and, when
' dynamic billing finds no usable match, creates the missing records. MatchBilledAssignment is the
' entry point. It looks up customer-code associations for a number through
' BilledAssignmentAssocCommand and caches each lookup in a dictionary that lives as long as the
' helper. When a new billed assignment must exist, CreateMatchingRecords passes the work to the
' per-type helper from CreateItemTypeHelperFactory and then inserts a customer-code association.
' InvoiceAndFileInfo must be set before the first match, because both methods read it without a
' null check.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports Unique.Framework.Billing.VendorInvoice
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
Public Class ImportBilledAssignmentHelper
    Inherits DisposableBase

#Region " Declarations "
    ''' <summary>
    ''' Cache of lookup results keyed by the number being imported, so repeated rows for one number
    ''' query the database once. An entry is dropped only after new records are created for that
    ''' number, so the next lookup sees them.
    ''' </summary>
    Private LstCustomerCodeBAAssocDict As Dictionary(Of String, List(Of DtoBilledAssignmentCustomerCodeAssoc))
    Public Property InvoiceAndFileInfo As InvoiceAndFile
    Private CmdBilledAssnLookup As BilledAssignmentAssocCommand
    Private CmdInsertBilledAssn As StandardInsert(Of BilledAssignment.DTOBasic)
    Private CmdAssocInsert As StandardInsert(Of CustomerCodeBilledAssignmentAssoc.DTOBasic)
#End Region

#Region " Constructor "
    ''' <summary>
    ''' Creates the cache and the insert and lookup commands; DoDispose releases the commands.
    ''' </summary>
    Sub New()
        Initialize()
    End Sub

    'Find a billed assignment record marked for import and create a billed assignment
    Private Sub CreateMatchingRecords(matchingItem As CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String, itemType As BilledAssignment.ItemType)
        ' The factory returns the helper for this item type, and that helper needs the shared
        ' invoice and file context before any create call.
        Dim iCbah As ICreateItemTypeHelper = CreateItemTypeHelperFactory.GetCreateItemTypeHelper(itemType)
        iCbah.InvoiceAndFileInfo = Me.InvoiceAndFileInfo
        ' An empty GUID means no billed assignment was found. The code creates the primary record
        ' first, then the billed assignment, then links the two, and stores the new GUID on
        ' matchingItem for the association insert below.
        If (matchingItem.BilledAssignmentGUID = Guid.Empty) Then
            Dim primaryItemGuid As Guid = iCbah.CreatePrimaryRecord(matchingItem, numberToImport)
            Dim billedAssnGuid As Guid = iCbah.CreateBilledAssignment(matchingItem, numberToImport)
            matchingItem.BilledAssignmentGUID = billedAssnGuid
            iCbah.CreateBilledAssnAssoc(billedAssnGuid, primaryItemGuid)
        Else
            ' A billed assignment already exists. The primary record is created only for helpers
            ' that ask for a separate existence test, and only when that test finds none.
            If iCbah.TestSeparatelyForPrimaryRecord Then
                If Not iCbah.PrimaryRecordExists(matchingItem, numberToImport) Then
                    iCbah.CreatePrimaryRecord(matchingItem, numberToImport)
                End If
            End If
        End If

        ' matchingItem is reused as the new association row. It gets a fresh GUID, the default
        ' customer code and site, and charge type 0. Miscellaneous adjustments get no association.
        If itemType <> Unique.DTO.Table.BilledAssignment.ItemType.BAMiscellaneousAdjustment Then
            'Setting the new Customer Code/Billed Assignment association
            matchingItem.GUID = Guid.NewGuid
            matchingItem.CustomerCodeGUID = Me.InvoiceAndFileInfo.DynamicInfo.DefaultCustomerCodeGuid
            matchingItem.SiteGUID = Me.InvoiceAndFileInfo.TemplateManager.Template.DefaultSiteGUID.Value
            matchingItem.ChargeType = 0

            CmdAssocInsert.Insert(matchingItem)
        End If
    End Sub

#End Region

#Region " Business Methods "

    ''' <summary>
    ''' Writes an item type into drNewRecord's fnItemType column. Several paths return early with
    ''' only the configured or CostUnitGroup type written. Otherwise the cached associations for
    ''' numberToImport decide the type, and under dynamic billing new records may be created.
    ''' </summary>
    Public Sub MatchBilledAssignment(dataItem As String, drNewRecord As DataRow, numberToImport As String, fnItemType As String, fnCommercialNumber As String)
        Dim scratchItemType As BilledAssignment.ItemType? = Me.InvoiceAndFileInfo.CreateItemType
        Dim foundMatch As Boolean = False
        Dim scratchBAAssoc = New CustomerCodeBilledAssignmentAssoc.DTOBasic
        'If the number on the import file does not match the number we are searching for on the invoice set the item type to CUG
        If (numberToImport <> dataItem) Then
            drNewRecord.Item(fnCommercialNumber) = dataItem
            drNewRecord.Item(fnItemType) = CByte(DTO.Table.BilledAssignment.ItemType.CostUnitGroup)

            'If create billed assignments is checked don't resubmit the type as CUG after match is found
            If scratchItemType.HasValue = False Then
                Return
            End If

            scratchItemType = DTO.Table.BilledAssignment.ItemType.CostUnitGroup
        End If

        'Set by create items of supported types above or set by dynamic billing below. 
        'If CreateBilliledAssignments is not checked then resort to checking BAs and BAEs.
        If scratchItemType.HasValue Then
            drNewRecord.Item(fnItemType) = scratchItemType.Value
            ' The association lookup is needed only with enhanced customer codes; without them the
            ' configured type already written is final.
            If InvoiceAndFileInfo.UseEnhancedCustomerCodes = False Then
                Return
            End If
        End If
        Dim lstCustomerCodeBAAssoc As List(Of DtoBilledAssignmentCustomerCodeAssoc)
        ' Cache hit or load-and-store; an empty list just means no match is found below.
        If LstCustomerCodeBAAssocDict.Keys.Contains(numberToImport) Then
            lstCustomerCodeBAAssoc = LstCustomerCodeBAAssocDict(numberToImport)
        Else
            lstCustomerCodeBAAssoc = CmdBilledAssnLookup.LoadAll(numberToImport)
            LstCustomerCodeBAAssocDict.Add(numberToImport, lstCustomerCodeBAAssoc)
        End If

        If InvoiceAndFileInfo.DynamicInfo.UseDynamicBilling Then
            ' Searches for the first association whose billing period contains the invoice date.
            ' Along the way it records in scratchBAAssoc the narrowest gap around that date left
            ' by periods that miss it.
            For Each dao As DtoBilledAssignmentCustomerCodeAssoc In lstCustomerCodeBAAssoc
                Dim itemType As DTO.Table.BilledAssignment.ItemType = dao.ItemType
                If itemType = DTO.Table.BilledAssignment.ItemType.BAEmployeeGeneric Then
                    Continue For
                End If
                ' With a create type set, only rows of that type count. The last such row's GUID
                ' becomes scratchBAAssoc's billed-assignment GUID, which sends
                ' CreateMatchingRecords down its existing-record branch.
                If scratchItemType.HasValue Then
                    Dim numberOfDbitemTypes As Byte
                    numberOfDbitemTypes = scratchItemType.Value
                    If (numberOfDbitemTypes = dao.ItemType) = False Then
                        Continue For
                    Else
                        scratchBAAssoc.BilledAssignmentGUID = dao.GUID
                    End If
                End If
                ' Rows without a billed assignment cannot match, though they were still allowed to
                ' set the GUID above.
                If Not dao.BilledAssignmentGUID.HasValue Then
                    Continue For
                End If

                'If the Vendor Invoice Date occurs within the billing start/end date then we have an exact match.
                Dim invoiceDate As Date = InvoiceAndFileInfo.Invoice.InvoiceDate
                ' A missing start or end date defaults to the invoice date itself, so an open side
                ' always passes; a row with neither date matches any invoice.
                If (invoiceDate >= dao.BillingStartDate.GetValueOrDefault(invoiceDate)) AndAlso invoiceDate <= dao.BillingEndDate.GetValueOrDefault(invoiceDate) Then
                    drNewRecord.Item(fnItemType) = dao.ItemType
                    foundMatch = True
                    Exit For
                Else
                    'A miscellaneous adjustment matches without any date range verification
                    If scratchItemType.HasValue AndAlso scratchItemType.Value = DTO.Table.BilledAssignment.ItemType.BAMiscellaneousAdjustment Then
                        drNewRecord.Item(fnItemType) = dao.ItemType
                        foundMatch = True
                        Exit For
                    Else
                        ' A period ending at 23:59:59 before the invoice gives a next start of
                        ' 00:00:00 the next day; the latest such start is kept. A period starting
                        ' after the invoice gives an end one second earlier; the earliest such end
                        ' is kept.
                        If dao.BillingEndDate.HasValue AndAlso dao.BillingEndDate.Value < invoiceDate Then
                            Dim nextStartDate As DateTime = DateAdd(DateInterval.Second, 1, dao.BillingEndDate.Value)
                            If scratchBAAssoc.BillingStartDate Is Nothing OrElse scratchBAAssoc.BillingStartDate < nextStartDate Then
                                scratchBAAssoc.BillingStartDate = nextStartDate
                            End If
                        ElseIf dao.BillingStartDate.HasValue AndAlso dao.BillingStartDate.Value > invoiceDate Then
                            Dim nextEndDate As DateTime = DateAdd(DateInterval.Second, -1, dao.BillingStartDate.Value)
                            If scratchBAAssoc.BillingEndDate Is Nothing OrElse scratchBAAssoc.BillingEndDate > nextEndDate Then
                                scratchBAAssoc.BillingEndDate = nextEndDate
                            End If
                        End If
                    End If
                End If
            Next

            'If a match is not found then create all new mathching records to add to the vendor invoice
            If foundMatch = False AndAlso scratchItemType.HasValue Then
                ' The cached list is now stale, so it is dropped before new records are created
                ' for this number.
                LstCustomerCodeBAAssocDict.Remove(numberToImport)
                CreateMatchingRecords(scratchBAAssoc, numberToImport, scratchItemType.Value)
            End If
        Else
            ' Without dynamic billing, the first undeleted association whose type is in the list
            ' below supplies the row's type; no records are created.
            For Each dao As DtoBilledAssignmentCustomerCodeAssoc In lstCustomerCodeBAAssoc
                If dao.DeleteDate IsNot Nothing Then
                    Continue For
                End If
                Select Case CType(dao.ItemType, DTO.Table.BilledAssignment.ItemType)
                    Case DTO.Table.BilledAssignment.ItemType.BAEnhancedDirectCosts, DTO.Table.BilledAssignment.ItemType.BAEmployeeGeneric, DTO.Table.BilledAssignment.ItemType.BAMiscellaneousAdjustment,
                         DTO.Table.BilledAssignment.ItemType.EnhancedCharge, DTO.Table.BilledAssignment.ItemType.CostUnitGroup, DTO.Table.BilledAssignment.ItemType.BAEnhancedTax,
                         DTO.Table.BilledAssignment.ItemType.BAEnhancedTaxFee, DTO.Table.BilledAssignment.ItemType.BAEmployeeAssociations, DTO.Table.BilledAssignment.ItemType.BAInHouseLabor,
                         DTO.Table.BilledAssignment.ItemType.BAEndpointAction, DTO.Table.BilledAssignment.ItemType.BASimpleActionTracking
                        'Do nothing matching record found by simple query
                    Case Else
                        Continue For
                End Select
                drNewRecord.Item(fnItemType) = dao.ItemType
                Exit For
            Next
        End If

    End Sub

    Private Sub Initialize()
        LstCustomerCodeBAAssocDict = New Dictionary(Of String, List(Of DtoBilledAssignmentCustomerCodeAssoc))
        CmdBilledAssnLookup = New BilledAssignmentAssocCommand
        CmdInsertBilledAssn = New StandardInsert(Of BilledAssignment.DTOBasic)
        CmdAssocInsert = New StandardInsert(Of CustomerCodeBilledAssignmentAssoc.DTOBasic)
    End Sub

#End Region

#Region " Dispose "
    Protected Overrides Sub DoDispose()
        ObjectHelper.DestroyObject(CmdBilledAssnLookup)
        CmdBilledAssnLookup = Nothing
        ObjectHelper.DestroyObject(CmdInsertBilledAssn)
        CmdInsertBilledAssn = Nothing
        ObjectHelper.DestroyObject(CmdAssocInsert)
        CmdAssocInsert = Nothing
    End Sub

#End Region

End Class
End Namespace
