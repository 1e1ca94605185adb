' Publishes the action-key strings for billing-run invoices and builds the table of those actions
' with their Execute rights. GetAllActions first hands this instance to
' AddBasicActionsToHashTable, where the IActionBasic properties expose only list, select and
' update keys. When sub-actions are requested, GetSubActions then adds the four LIST sub-action
' keys.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.AddBasic
Imports System.Collections

Namespace Actions


Public Class BillingRunInvoice
	Implements ActionBase.IActionClass
	Implements ActionBase.IActionBasic

	''' <summary>
	''' Matches the type name literally, but ActionGroupName is derived from GetType() instead, so
	''' renaming the class changes ActionGroupName and not this constant.
	''' </summary>
	Public Const ClassName As String = "BillingRunInvoice"

    Public Const Update As String = "BillingRunInvoice.UPDATE"
    Public Const List As String = "BillingRunInvoice.LIST"
    Public Const [Select] As String = "BillingRunInvoice.SELECT"

    ''' <summary>
    ''' Sub-action keys extend the basic ClassName.VERB pattern with a further dot-separated suffix,
    ''' and all four here sit under LIST.
    ''' </summary>
    Public Const ListImportFiles As String = "BillingRunInvoice.LIST.ImportFiles"
    Public Const ListImportedCallChargeTotalsAggregate As String = "BillingRunInvoice.LIST.ImportedCallChargeTotalsAggregate"
    Public Const ListImportedCallTotalsAggregate As String = "BillingRunInvoice.LIST.ImportedCallTotalsAggregate"
    Public Const ListCallFilters As String = "BillingRunInvoice.LIST.CallFilters"

#Region "IActionClass Routine"

	Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
		Get
			' No delete, insert-begin or insert constant is declared in this class, so these three
			' keys return String.Empty instead.
			Return String.Empty
		End Get
	End Property

	Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
		Get
			Return String.Empty
		End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
		Get
			Return String.Empty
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
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable

        ' Passing Me lets the helper reach the key properties above through IActionBasic, and the
        ' flag is forwarded to it as well.
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        ' Returning here skips GetSubActions, so the four sub-action keys appear in the table only
        ' when includeSubActions is True.
        If includeSubActions = False Then Return hstActions

        GetSubActions(hstActions)

        Return hstActions
    End Function

    Private Sub GetSubActions(ByVal hstActions As Hashtable)

        ' Each sub-action is registered with the same three Execute values: Create, Read and
        ' Update.
        AddActionToHashTable(hstActions, ListImportFiles, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallChargeTotalsAggregate, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListImportedCallTotalsAggregate, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ListCallFilters, New Execute() {Execute.Create, Execute.Read, Execute.Update})
    End Sub
#End Region

End Class

End Namespace
