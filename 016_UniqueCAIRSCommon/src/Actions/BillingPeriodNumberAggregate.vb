' Defines the action keys for billing period number aggregates: the six basic keys built from the
' class name plus one list-by-customer-code sub-action. GetAllActions fills a fresh Hashtable with
' the basic actions through the AddBasic helper. Only when sub-actions are requested does it call
' GetSubActions, which registers the extra list key in that same table. Unlike the billing
' currency classes, this one keeps no display-list object.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Ado
Imports Unique.Utilities
Imports Unique.CUtil.Globals
Imports Unique.CUtil.Context
Imports Unique.CAIRS.Common.Globals

Namespace Actions

#Region "BillingPeriodNumberAggregate.vb"
    Public Class BillingPeriodNumberAggregate
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        Public Const ClassName As String = "BillingPeriodNumberAggregate"

#Region "BasicActions"
        Public Const Insert As String = "BillingPeriodNumberAggregate.INSERT"
        Public Const InsertBegin As String = "BillingPeriodNumberAggregate.INSERT.BEGIN"
        Public Const Update As String = "BillingPeriodNumberAggregate.UPDATE"
        Public Const Delete As String = "BillingPeriodNumberAggregate.DELETE"
        Public Const List As String = "BillingPeriodNumberAggregate.LIST"
        Public Const [Select] As String = "BillingPeriodNumberAggregate.SELECT"

#End Region 'BasicAction

        ''' <summary>
        ''' Sub-action key formed by appending a qualifier to the LIST key, giving
        ''' BillingPeriodNumberAggregate.LIST.ByCustomerCode. No IActionBasic property returns it,
        ''' so it reaches the action table only through GetSubActions.
        ''' </summary>
        Public Const ListByCustomerCode As String = "BillingPeriodNumberAggregate.LIST.ByCustomerCode"

        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Basic actions go in first, then the sub-action; with includeSubActions false the
        ''' customer-code list is left out of the result.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                GetSubActions(htbActions)
            End If

            Return htbActions
        End Function

        ''' <summary>
        ''' Adds to the caller's table in place, since Hashtable is a reference type, and returns
        ''' nothing. The sub-action is registered for client, server and service execution alike.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            AddBasic.AddActionToHashTable(hstActions, ListByCustomerCode, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'BillingPeriodNumberAggregate.vb 

End Namespace
