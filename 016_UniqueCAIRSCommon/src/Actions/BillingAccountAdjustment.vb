' Defines the action keys for billing account adjustments as dotted string constants built from
' the class name, exposes the basic ones through the IActionBasic properties, and collects them in
' a Hashtable through GetAllActions. GetAllActions first lets AddBasic add the basic actions,
' passing this object and the sub-action flag. Only when sub-actions are requested does it then
' add nine list variants, each with the object, SQL and where parameter execution flags. No update
' or select constant is declared, so those two keys come back as String.Empty.
Namespace Actions
Public Class BillingAccountAdjustment
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingAccountAdjustment"
    ''' <summary>
    ''' Each key is the class name followed by a suffix, so keys from different action classes
    ''' differ by their prefix; Insert, for example, evaluates to "BillingAccountAdjustment.INSERT".
    ''' </summary>
    Public Const Insert As String = ClassName + ".INSERT"
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    ''' <summary>
    ''' Sub-list keys extend List, giving for example
    ''' "BillingAccountAdjustment.LIST.GetAllPreviousAdjustments". The square brackets are VB
    ''' escaped identifiers, and none of these names is a keyword, so they change nothing.
    ''' </summary>
    Public Const [GetAllPreviousAdjustments] As String = List + ".GetAllPreviousAdjustments"
    Public Const [GetCurrentMonthAdjustment] As String = List + ".GetCurrentMonthAdjustment"
    Public Const [GetAdjustmentHistory] As String = List + ".GetAdjustmentHistory"
    Public Const [GetAllPreviousAdjustmentsForSMAllAcc] As String = List + ".GetAllPreviousAdjustmentsForSMAllAcc"
    Public Const [GetCurrentMonthAdjustmentsForAllAcc] As String = List + ".GetCurrentMonthAdjustmentsForAllAcc"
    Public Const [GetAdjustmentHistoryForAllAccNumber] As String = List + ".GetAdjustmentHistoryForAllAccNumber"
    Public Const [GetAdjustmentHistoryForShowAll] As String = List + ".GetAdjustmentHistoryForShowAll"
    Public Const [GetCurrentMonthAdjustmentForShowAll] As String = List + ".GetCurrentMonthAdjustmentForShowAll"
    ''' <summary>
    ''' ListForBill follows the same pattern with the suffix ".ByBill", giving
    ''' "BillingAccountAdjustment.LIST.ByBill".
    ''' </summary>
    Public Const ListForBill As String = List + ".ByBill"


#End Region

#Region " IActionBasic "

    ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property
    ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property
    ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property
    ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property
    ''' <summary>
    ''' No select constant exists for adjustments, so an empty string is returned instead of a key;
    ''' UpdateKey below does the same.
    ''' </summary>
    ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return String.Empty
        End Get
    End Property
    ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return String.Empty
        End Get
    End Property
#End Region

#Region " IActionClass "
    ''' <summary>
    ''' Uses the runtime type name, so a subclass would report its own name rather than this
    ''' class's.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        ' The basic actions go in first with the same flag. Every sub-action key added below
        ' carries an extra dotted segment, so none of them equals a basic key.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        ' When the flag is False, the table holds only what the basic helper added, and none of
        ' the nine list variants appears.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, GetAllPreviousAdjustments, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetCurrentMonthAdjustment, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, [GetAdjustmentHistory], CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, [GetAllPreviousAdjustmentsForSMAllAcc], CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, [GetCurrentMonthAdjustmentsForAllAcc], CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, [GetAdjustmentHistoryForAllAccNumber], CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, [GetAdjustmentHistoryForShowAll], CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, [GetCurrentMonthAdjustmentForShowAll], CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, ListForBill, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
        End If

        Return hstActions
    End Function
#End Region

End Class
End Namespace
