' Names the insufficient-funds-details action group: six basic operations, each exposed through
' its IActionBasic key, plus two filtered list actions. GetAllActions creates an empty Hashtable
' and hands it, with this instance and the flag, to AddBasic. If the flag is True, GetSubActions
' adds the two filtered lists with the same three Execute values. The table is built anew on every
' call and is not held by the instance.
Imports Unique
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities


Namespace Actions
    Public Class BillingRunInsufficientFundsDetails : Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

        Public Const ClassName As String = "BillingRunInsufficientFundsDetails"

        ''' <summary>
        ''' Each basic constant is the group name followed by the verb. InsertBegin adds .BEGIN
        ''' after INSERT, giving BillingRunInsufficientFundsDetails.INSERT.BEGIN.
        ''' </summary>
        Public Const Insert As String = "BillingRunInsufficientFundsDetails.INSERT"
        Public Const InsertBegin As String = "BillingRunInsufficientFundsDetails.INSERT.BEGIN"
        Public Const Update As String = "BillingRunInsufficientFundsDetails.UPDATE"
        Public Const Delete As String = "BillingRunInsufficientFundsDetails.DELETE"
        Public Const List As String = "BillingRunInsufficientFundsDetails.LIST"
        Public Const [Select] As String = "BillingRunInsufficientFundsDetails.SELECT"

        ''' <summary>
        ''' Both filtered lists extend the LIST name with a qualifier, such as LIST.ByCustomerCode,
        ''' and are absent from the table when includeSubActions is False.
        ''' </summary>
        Public Const ListByCustomerCode As String = "BillingRunInsufficientFundsDetails.LIST.ByCustomerCode"
        Public Const ListByBillingPeriod As String = "BillingRunInsufficientFundsDetails.LIST.ByBillingPeriod"

        ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Uses the runtime type name instead of ClassName, so it need not match ClassName
                ' for a derived type.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' When the flag is False, the returned table holds only what AddBasic adds.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then GetSubActions(hstActions)

            Return hstActions
        End Function

        Private Sub GetSubActions(hstActions As Hashtable)

            ' Editing this initializer changes the Execute values of both sub-actions at once,
            ' since both registrations receive this array.
            Dim AllRoles As Execute() = New Execute() {Execute.None, Execute.Record, Execute.Specified}
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRunInsufficientFundsDetails.ListByCustomerCode, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, Actions.BillingRunInsufficientFundsDetails.ListByBillingPeriod, AllRoles)

        End Sub

    End Class

End Namespace
