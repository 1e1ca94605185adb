' Defines the string keys for the billing account funding action group and reports them through
' the framework interfaces. Every key is a compile-time constant built by joining text onto
' ClassName. The IActionBasic properties return the six basic constants. GetAllActions hands the
' object to AddBasic to register those basic keys, then adds the list sub-actions when asked.
' ListSummaryKey returns the same constant that GetAllActions registers, so the summary lookup and
' the registered sub-action share one key.
Namespace Actions
''' <summary>
''' Billing account funding actions: the six basic keys and eleven list sub-actions. It also has a
''' summary list key exposed through IActionSummaryList.
''' </summary>
Public Class BillingAccountFunding
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Implements IActionSummaryList

#Region "Constants"
    ''' <summary>
    ''' Every key below is composed from this text at compile time, so changing it changes every key
    ''' the class exposes.
    ''' </summary>
    Public Const ClassName As String = "BillingAccountFunding"
    Public Const Insert As String = ClassName + ".INSERT"
    ''' <summary>
    ''' Shares its text with Insert and adds ".BEGIN", giving "BillingAccountFunding.INSERT.BEGIN".
    ''' A test that only checks the start of a key against Insert would therefore also match this
    ''' key.
    ''' </summary>
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    ''' <summary>
    ''' The brackets are required because Select is a Visual Basic keyword; the constant is still
    ''' referenced as [Select] below.
    ''' </summary>
    Public Const [Select] As String = ClassName + ".SELECT"

    ''' <summary>
    ''' Each of these extends List. For example, GetLastRecord is
    ''' "BillingAccountFunding.LIST.GetLastRecord".
    ''' </summary>
    Public Const GetAllPreviousPayments As String = List + ".GetAllPreviousPayments"
    ''' <summary>
    ''' For example, GetPaymentHistory becomes "BillingAccountFunding.LIST" &amp;
    ''' ".GetPaymentHistory", so each of these keys starts with the text of the List key.
    ''' </summary>
    Public Const GetLastRecord As String = List + ".GetLastRecord"
    Public Const GetPaymentHistory As String = List + ".GetPaymentHistory"
    Public Const GetAllPreviousPaymentsForSMAllAcc As String = List + ".GetAllPreviousPaymentsForSMAllAcc"
    Public Const GetAmountPaidForSelectedBillingPeriod As String = List + ".GetAmountPaidForSelectedBillingPeriod"
    Public Const GetPaymentHistoryForAllAccNumber As String = List + ".GetPaymentHistoryForAllAccNumber"
    Public Const GetPaymentHistoryForShowAll As String = List + ".GetPaymentHistoryForShowAll"
    Public Const GetAllPreviousPaymentsForShowAll As String = List + ".GetAllPreviousPaymentsForShowAll"
    ''' <summary>
    ''' These are built from ClassName but equal List plus a suffix:
    ''' "BillingAccountFunding.LIST.PaymentSummary" and "BillingAccountFunding.LIST.Summary".
    ''' </summary>
    Public Const ListPaymentSummary As String = ClassName + ".LIST.PaymentSummary"
    Public Const ListSummary As String = ClassName + ".LIST.Summary"
    ''' <summary>
    ''' Gives "BillingAccountFunding.LIST.ForBill". The adjustment group uses ".ByBill" for its
    ''' ListForBill.
    ''' </summary>
    Public Const ListForBill As String = List + ".ForBill"
#End Region

#Region " IActionBasic "

    ''' <summary>
    ''' Each basic property returns a constant, so the values cannot vary per instance. ListKey
    ''' returns "BillingAccountFunding.LIST", the prefix of every sub-action key.
    ''' </summary>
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
    ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property
    ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionClass "
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            ' Uses the runtime type name rather than ClassName. For this class the two are the
            ' same text, but a derived class would report its own name here, while its keys would
            ' still be built from ClassName.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Fresh table per call. The eleven sub-actions, ListSummary among them, are added only when
    ''' includeSubActions is True, all with object, SQL and where parameter kinds.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        ' Basic keys go in first. Me is passed as the IActionBasic source, and includeSubActions
        ' is passed along as well.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' When this is False, the returned table holds only what AddBasic added in the call above.
        If includeSubActions Then
            ' Every sub-action here is registered with the same three parameter kinds. The table
            ' holds one entry per key, so each sub-action string must differ from the others and
            ' from the basic keys.
            AddBasic.AddActionToHashTable(hstActions, GetAllPreviousPayments, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetLastRecord, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetPaymentHistory, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetAllPreviousPaymentsForSMAllAcc, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetAmountPaidForSelectedBillingPeriod, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetPaymentHistoryForAllAccNumber, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetPaymentHistoryForShowAll, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, GetAllPreviousPaymentsForShowAll, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            ' This is the registration entry that ListSummaryKey refers to. Removing it would
            ' leave the summary key with no matching action in the table.
            AddBasic.AddActionToHashTable(hstActions, ListSummary, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, ListPaymentSummary, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, ListForBill, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
        End If
        ' The caller receives the only reference to this new table, so changing it does not affect
        ' later calls.
        Return hstActions
    End Function

    ''' <summary>
    ''' Returns the same string that GetAllActions registers as a sub-action. The summary key and
    ''' that table entry are therefore one key.
    ''' </summary>
    ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
        Get
            ' Returns the constant itself rather than a separately built string, so the summary
            ' key cannot drift from the registered entry.
            Return ListSummary
        End Get
    End Property
#End Region

End Class
End Namespace
