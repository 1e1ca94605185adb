' Declares the six basic action keys for preventive maintenance job schedules and exposes them
' through IActionBasic so generic code can use them. GetAllActions returns the helper's basic set
' with no sub-actions added. The DisplayList property creates its key object on first read and
' keeps it for the instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class PreventiveMaintenanceJobSchedule

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Every key below is this value followed by a dot and the operation.
    ''' </summary>
    Public Const ClassName As String = "PreventiveMaintenanceJobSchedule"

#Region "Keys"

    Public Const Insert As String = "PreventiveMaintenanceJobSchedule.INSERT"
    Public Const InsertBegin As String = "PreventiveMaintenanceJobSchedule.INSERT.BEGIN"
    Public Const Update As String = "PreventiveMaintenanceJobSchedule.UPDATE"
    ''' <summary>
    ''' The brackets escape the keywords Delete and Select.
    ''' </summary>
    Public Const [Delete] As String = "PreventiveMaintenanceJobSchedule.DELETE"
    Public Const List As String = "PreventiveMaintenanceJobSchedule.LIST"
    Public Const [Select] As String = "PreventiveMaintenanceJobSchedule.SELECT"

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
    ''' Uses the runtime type name, so a subclass would report its own name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Builds a new Hashtable on each call. The empty If means includeSubActions affects only the
    ''' helper's work.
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
    ''' Created when DisplayList is first read and returned unchanged afterwards for this instance.
    ''' </summary>
    Private m_displayList As Display.Keys.PreventiveMaintenanceJobSchedule.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.PreventiveMaintenanceJobSchedule.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.PreventiveMaintenanceJobSchedule.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
