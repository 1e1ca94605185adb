' Declares the action keys for vendor invoices and assembles them into a Hashtable that maps each
' action key to its Execute rights. One of these keys is a summary-list key exposed through
' IActionSummaryList. GetAllActions registers the basic keys via AddBasicActionsToHashTable using
' this instance's IActionBasic properties. Only when includeSubActions is True does AddSubActions
' register every LIST sub-action key, ListSummary included, each with Create, Read and Update.
' DisplayList separately hands out one lazily created display-key list per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.AddBasic
Imports System.Collections

Namespace Actions

Public Class VendorInvoice
	Implements ActionBase.IActionClass
	Implements ActionBase.IActionBasic
	Implements IActionSummaryList

    ''' <summary>
    ''' Equals the type name and is the prefix of every key below; for example, ListSummary is
    ''' VendorInvoice.LIST.Summary.
    ''' </summary>
    Public Const ClassName As String = "VendorInvoice"

    ''' <summary>
    ''' ListSummary serves both as the IActionSummaryList key and as the first sub-action added by
    ''' AddSubActions.
    ''' </summary>
    Public Const ListSummary As String = "VendorInvoice.LIST.Summary"
    Public Const Insert As String = "VendorInvoice.INSERT"
    Public Const InsertBegin As String = "VendorInvoice.INSERT.BEGIN"
    Public Const Update As String = "VendorInvoice.UPDATE"
    Public Const Delete As String = "VendorInvoice.DELETE"
    Public Const List As String = "VendorInvoice.LIST"
    Public Const [Select] As String = "VendorInvoice.SELECT"

    ''' <summary>
    ''' Sub-action keys follow the ClassName.LIST.Suffix pattern. The suffix need not match the
    ''' constant's name, and it is the string value, not the name, that reaches
    ''' AddActionToHashTable.
    ''' </summary>
    Public Const ListImportedCallTotals As String = "VendorInvoice.LIST.ImportedCallTotals"
    Public Const ListImportedCallChargeTotals As String = "VendorInvoice.LIST.ImportedCallChargeTotals"
    Public Const ListImportedChargeTotals As String = "VendorInvoice.LIST.ImportedChargeTotals"
    Public Const ListImportedCallDetailSingleInvoice As String = "VendorInvoice.LIST.ImportedCallDetailSingleInvoice"
    Public Const ListCallDetailAll As String = "VendorInvoice.LIST.CallDetailAll"
    Public Const ListCallDetailBilled As String = "VendorInvoice.LIST.CallDetailBilled"
    Public Const ListCallDetailUnbilled As String = "VendorInvoice.LIST.CallDetailUnbilled"
    ''' <summary>
    ''' The name and value differ here: the constant is ListBilledCallDetail, but the key ends in
    ''' CallBilledDetail.
    ''' </summary>
    Public Const ListBilledCallDetail As String = "VendorInvoice.LIST.CallBilledDetail"
    Public Const ListImportedCallChargeDetailSingleInvoice As String = "VendorInvoice.LIST.ImportedCallChargeDetailSingleInvoice"
    ''' <summary>
    ''' The suffix repeats the List prefix, which gives
    ''' VendorInvoice.LIST.ListImportedCallChargeDetailAll.
    ''' </summary>
    Public Const ListImportedCallChargeDetailAll As String = "VendorInvoice.LIST.ListImportedCallChargeDetailAll"
    ''' <summary>
    ''' These two keys carry ImportedCallChargeDetail in their value although their names say
    ''' ImportedChargeDetail. This sets them apart from ListImportedChargeDetailSingleInvoice and
    ''' ListImportedChargeDetail below.
    ''' </summary>
    Public Const ListImportedChargeDetailBilled As String = "VendorInvoice.LIST.ImportedCallChargeDetailBilled"
    Public Const ListImportedChargeDetailUnbilled As String = "VendorInvoice.LIST.ImportedCallChargeDetailUnbilled"
    Public Const ListImportedChargeDetailSingleInvoice As String = "VendorInvoice.LIST.ImportedChargeDetailSingleInvoice"
    Public Const ListImportedChargeDetail As String = "VendorInvoice.LIST.ImportedChargeDetail"

    ''' <summary>
    ''' This group and the next are separated only by blank lines; every constant from ListSummary
    ''' down is registered by AddSubActions.
    ''' </summary>
    Public Const ListDiscrepancyTransferHistory As String = "VendorInvoice.LIST.DiscrepancyTransferHistory"
    Public Const ListFileDetail As String = "VendorInvoice.LIST.FileDetail"
    Public Const ListImportedCallRecordBilledByAccount As String = "VendorInvoice.LIST.ImportedCallRecordBilledByAccount"
    Public Const ListImportedCallRecordUnbilledByDefaultAccount As String = "VendorInvoice.LIST.ImportedCallRecordUnbilledByDefaultAccount"
    Public Const ListVendorInvoiceDiscrepancyTransferHistory As String = "VendorInvoice.LIST.VendorInvoiceDiscrepancyTransferHistory"

    Public Const ListUnbilledRejectedCallCharges As String = "VendorInvoice.LIST.UnbilledRejectedCallCharges"
    Public Const ListBilledRejectedCallCharges As String = "VendorInvoice.LIST.BilledRejectedCallCharges"
    Public Const ListBilledCallCharges As String = "VendorInvoice.LIST.BilledCallCharges"
    Public Const ListVendorInvoiceAllChargeSummary As String = "VendorInvoice.LIST.VendorInvoiceAllChargeSummary"
    Public Const ListCheckBillingRun As String = "VendorInvoice.LIST.CheckBillingRun"

#Region "IActionClass Routine"
    ''' <summary>
    ''' Lets callers that know only IActionSummaryList find the summary-list key. It returns the
    ''' same string that AddSubActions registers first.
    ''' </summary>
    Public ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property

    ''' <summary>
    ''' All six basic keys map to declared constants, so, unlike in BillingRunInvoice, none of these
    ''' properties returns String.Empty.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            ' Derived from GetType().Name rather than ClassName, so a rename changes this value
            ' while ClassName keeps its literal.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable

        ' Passing Me gives the helper the IActionBasic key properties above, and the
        ' includeSubActions flag is forwarded with it.
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        ' When includeSubActions is False, the table holds only what AddBasicActionsToHashTable
        ' added and none of the 25 LIST sub-actions.
        If includeSubActions = False Then Return hstActions

        AddSubActions(hstActions)

        Return hstActions
    End Function

    ''' <summary>
    ''' Registers all 25 sub-action constants, one call each, with Create, Read and Update. A new
    ''' sub-action constant needs a line here, or GetAllActions will not return it. Enumerating a
    ''' Hashtable does not follow insertion order, so the order of these calls does not shape the
    ''' order of the returned table.
    ''' </summary>
    Private Sub AddSubActions(ByVal hstActions As Hashtable)
        AddActionToHashTable(hstActions, ListSummary, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallTotals, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedChargeTotals, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallDetailSingleInvoice, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListCallDetailAll, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListCallDetailBilled, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListCallDetailUnbilled, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListBilledCallDetail, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallChargeDetailSingleInvoice, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallChargeDetailAll, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedChargeDetailBilled, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedChargeDetailUnbilled, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedChargeDetailSingleInvoice, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedChargeDetail, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListFileDetail, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallRecordBilledByAccount, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallRecordUnbilledByDefaultAccount, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListDiscrepancyTransferHistory, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListVendorInvoiceDiscrepancyTransferHistory, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListUnbilledRejectedCallCharges, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListBilledRejectedCallCharges, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        ' ListImportedCallChargeTotals is declared second among the sub-action constants but is
        ' added here, near the end.
        AddActionToHashTable(hstActions, ListImportedCallChargeTotals, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListBilledCallCharges, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListVendorInvoiceAllChargeSummary, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListCheckBillingRun, New Execute() {Execute.Create, Execute.Read, Execute.Update})
    End Sub

    ''' <summary>
    ''' The backing field for DisplayList stays Nothing until the property is first read.
    ''' </summary>
    Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorInvoice.DisplayList
    Public ReadOnly Property DisplayList As Unique.CAIRS.Common.Display.Keys.VendorInvoice.DisplayList
        Get
            ' Creates the list on the first read and keeps it, so later reads on this instance
            ' return the same object.
            If m_displayList Is Nothing Then m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorInvoice.DisplayList
            Return m_displayList
        End Get
    End Property
#End Region

End Class

End Namespace
