' Declares the six basic action keys for preventive maintenance jobs and exposes them through
' IActionBasic for generic code. GetAllActions returns the helper's basic set and adds no
' sub-actions. A DisplayList key object is created on first read and kept for the life of the
' instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class PreventiveMaintenanceJob

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Each key below is this name, a dot, and the operation.
    ''' </summary>
    Public Const ClassName As String = "PreventiveMaintenanceJob"

#Region "Keys"

    Public Const Insert As String = "PreventiveMaintenanceJob.INSERT"
    Public Const InsertBegin As String = "PreventiveMaintenanceJob.INSERT.BEGIN"
    Public Const Update As String = "PreventiveMaintenanceJob.UPDATE"
    ''' <summary>
    ''' The brackets let the keywords Delete and Select serve as constant names.
    ''' </summary>
    Public Const [Delete] As String = "PreventiveMaintenanceJob.DELETE"
    Public Const List As String = "PreventiveMaintenanceJob.LIST"
    Public Const [Select] As String = "PreventiveMaintenanceJob.SELECT"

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
    ''' Uses the runtime type name, so a subclass would report its own group name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Each call creates a new Hashtable, so no two callers share a result. The empty If means the
    ''' flag matters only to the helper.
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
    ''' Nothing until DisplayList is first read. Later reads return the same object.
    ''' </summary>
    Private m_displayList As Display.Keys.PreventiveMaintenanceJob.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.PreventiveMaintenanceJob.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.PreventiveMaintenanceJob.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
