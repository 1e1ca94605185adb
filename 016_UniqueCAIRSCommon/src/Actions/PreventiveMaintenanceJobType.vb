' Declares the six basic action keys for preventive maintenance job types and exposes them through
' IActionBasic for code that handles any action class. GetAllActions fills a new table with the
' helper's basic set only. A DisplayList key object is created lazily and held per instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class PreventiveMaintenanceJobType

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Each key below begins with this value and a dot.
    ''' </summary>
    Public Const ClassName As String = "PreventiveMaintenanceJobType"

#Region "Keys"

    Public Const Insert As String = "PreventiveMaintenanceJobType.INSERT"
    Public Const InsertBegin As String = "PreventiveMaintenanceJobType.INSERT.BEGIN"
    Public Const Update As String = "PreventiveMaintenanceJobType.UPDATE"
    ''' <summary>
    ''' Delete and Select need brackets because they are VB keywords.
    ''' </summary>
    Public Const [Delete] As String = "PreventiveMaintenanceJobType.DELETE"
    Public Const List As String = "PreventiveMaintenanceJobType.LIST"
    Public Const [Select] As String = "PreventiveMaintenanceJobType.SELECT"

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
    ''' Formats the runtime type name, "PreventiveMaintenanceJobType" for this class.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Each call returns a new Hashtable. No sub-actions are added, so the result beyond the
    ''' helper's entries is the same for either flag.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
        End If

        Return hstActions
    End Function

#End Region

#Region "Display Lists"

    ''' <summary>
    ''' Stays Nothing until DisplayList is read, then the same object serves every later read.
    ''' </summary>
    Private m_displayList As Display.Keys.PreventiveMaintenanceJobType.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.PreventiveMaintenanceJobType.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.PreventiveMaintenanceJobType.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
