' Defines the action keys for billing cycle history: the six basic keys, two list variants and a
' RunBill key derived from Insert, plus four display-key objects. GetAllActions adds the basic
' actions through the helper, and adds the three extended keys only when sub-actions are
' requested. Each display property creates its object on the first read and keeps it in a private
' field, so repeated reads on one action object return the same instance.
Namespace Actions
Public Class BillingCycleHistory
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingCycleHistory"
    Public Const Insert As String = ClassName + ".INSERT"
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    Public Const [Select] As String = ClassName + ".SELECT"

    ''' <summary>
    ''' The list variants extend List; ListBills evaluates to "BillingCycleHistory.LIST.Bills".
    ''' </summary>
    Public Const ListBills As String = List + ".Bills"
    Public Const ListFailedAccountsForBillCycle As String = List + ".FailedAccountsForBillCycle"

    ''' <summary>
    ''' RunBill extends Insert rather than List, giving "BillingCycleHistory.INSERT.RunBill".
    ''' </summary>
    Public Const RunBill As String = Insert + ".RunBill"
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
    ''' <summary>
    ''' Formats the runtime type name, so a subclass would get its own display name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' The three extended keys, two list variants and one insert variant, are registered only
        ' when the flag is True. With False, the table holds just the helper's basic actions.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, ListBills, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, ListFailedAccountsForBillCycle, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, RunBill, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)

        End If
        Return hstActions
    End Function

    ''' <summary>
    ''' The four backing fields start as Nothing. Each is filled by its property on first access and
    ''' is never reset afterwards.
    ''' </summary>
    Private m_displayList As Display.Keys.BillingCycleHistory.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillingCycleHistory.DisplayList
        Get
            ' On the first read the object is built; every later read returns the cached instance.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.BillingCycleHistory.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

    ''' <summary>
    ''' Display keys for the bill list, kept as an object separate from DisplayList and created
    ''' lazily in the same way.
    ''' </summary>
    Private m_displayListBills As Display.Keys.BillingCycleHistory.DisplayListBills
    Public ReadOnly Property DisplayListBills As Display.Keys.BillingCycleHistory.DisplayListBills
        Get
            If m_displayListBills Is Nothing Then
                m_displayListBills = New Display.Keys.BillingCycleHistory.DisplayListBills
            End If
            Return m_displayListBills
        End Get
    End Property

    ''' <summary>
    ''' Cached holder of the DisplayInsertUpdate display keys, built on the first read.
    ''' </summary>
    Private m_displayInsertUpdate As Display.Keys.BillingCycleHistory.DisplayInsertUpdate
    Public ReadOnly Property DisplayInsertUpdate As Display.Keys.BillingCycleHistory.DisplayInsertUpdate
        Get
            If m_displayInsertUpdate Is Nothing Then
                m_displayInsertUpdate = New Display.Keys.BillingCycleHistory.DisplayInsertUpdate
            End If
            Return m_displayInsertUpdate
        End Get
    End Property

    ''' <summary>
    ''' Cached DisplayListFailedAccountsForBillCycle object, named like the
    ''' ListFailedAccountsForBillCycle key and created on first access like the others.
    ''' </summary>
    Private m_displayListFailedAccountsForBillCycle As Display.Keys.BillingCycleHistory.DisplayListFailedAccountsForBillCycle
    Public ReadOnly Property DisplayListFailedAccountsForBillCycle As Display.Keys.BillingCycleHistory.DisplayListFailedAccountsForBillCycle
        Get
            If m_displayListFailedAccountsForBillCycle Is Nothing Then
                m_displayListFailedAccountsForBillCycle = New Display.Keys.BillingCycleHistory.DisplayListFailedAccountsForBillCycle
            End If
            Return m_displayListFailedAccountsForBillCycle
        End Get
    End Property
#End Region

End Class
End Namespace
