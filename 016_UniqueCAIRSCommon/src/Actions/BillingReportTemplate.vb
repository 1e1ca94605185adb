' Declares the action keys for billing report templates and makes them reachable in two ways: as
' shared constants for code that names a key directly, and through the IActionBasic and
' IActionClass members for code that handles any action class alike. GetAllActions builds the key
' table. It starts from the basic set and adds three report listing keys only when sub-actions are
' requested. A DisplayInsertUpdate key object is created on first read and kept per instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class BillingReportTemplate

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Every key below is this value followed by a dot and the operation, so the two must change
    ''' together.
    ''' </summary>
    Public Const ClassName As String = "BillingReportTemplate"

#Region "Keys"

    Public Const Insert As String = "BillingReportTemplate.INSERT"
    Public Const InsertBegin As String = "BillingReportTemplate.INSERT.BEGIN"
    Public Const Update As String = "BillingReportTemplate.UPDATE"
    ''' <summary>
    ''' The brackets let the VB keywords Delete and Select serve as constant names.
    ''' </summary>
    Public Const [Delete] As String = "BillingReportTemplate.DELETE"
    Public Const List As String = "BillingReportTemplate.LIST"
    Public Const [Select] As String = "BillingReportTemplate.SELECT"

    ''' <summary>
    ''' These sub-action keys extend the LIST key with one more segment. For example, List plus
    ''' ".Report" gives this value. Only GetAllActions(True) registers them.
    ''' </summary>
    Public Const ListReport As String = "BillingReportTemplate.LIST.Report"
    Public Const ListReportAssignments As String = "BillingReportTemplate.LIST.ReportAssignments"
    Public Const ListReportAccounts As String = "BillingReportTemplate.LIST.ReportAccounts"

#End Region

#Region "Overriddes from ActionBase"

    Public ReadOnly Property [DeleteKey]() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property [InsertBeginKey]() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property [InsertKey]() As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property [ListKey]() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property [SelectKey]() As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property [UpdateKey]() As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property


    ''' <summary>
    ''' The runtime type name is the input, "BillingReportTemplate" for this class, so a derived
    ''' class would report its own name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Each call returns a new Hashtable. The helper receives this instance and the flag for the
    ''' basic keys, and the three report list keys follow only when includeSubActions is True, each
    ''' marked for Client, Server and Service.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
            AddActionToHashTable(hstActions, ListReport, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(hstActions, ListReportAssignments, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(hstActions, ListReportAccounts, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If

        Return hstActions
    End Function

#End Region

#Region "Display Lists"

    Private m_displayInsertUpdate As Display.Keys.BillingReportTemplate.DisplayInsertUpdate
    Public ReadOnly Property DisplayInsertUpdate As Display.Keys.BillingReportTemplate.DisplayInsertUpdate
        Get
            ' Created on the first read and returned again on later reads of the same instance.
            If (m_displayInsertUpdate Is Nothing) Then
                m_displayInsertUpdate = New Display.Keys.BillingReportTemplate.DisplayInsertUpdate()
            End If
            Return m_displayInsertUpdate
        End Get
    End Property

#End Region

#Region "Custom Code"

    ''' <summary>
    ''' Instance accessors for the sub-action constants, for callers that hold an object rather than
    ''' naming the type.
    ''' </summary>
    Public ReadOnly Property KeyListReport As String
        Get
            Return ListReport
        End Get

    End Property
    Public ReadOnly Property KeyListReportAssignments As String
        Get
            Return ListReportAssignments
        End Get

    End Property
    Public ReadOnly Property KeyListReportAccounts As String
        Get
            Return ListReportAccounts
        End Get

    End Property

#End Region

End Class
End Namespace
