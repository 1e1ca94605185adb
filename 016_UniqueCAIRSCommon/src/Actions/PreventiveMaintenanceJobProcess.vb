' Declares the action keys for preventive maintenance job processes: the six basic keys and one
' related-records list key. Generic code reaches the basic keys through IActionBasic.
' GetAllActions adds the related-records key through a private helper only when sub-actions are
' requested. The related-records key is also offered as an instance field, and a DisplayList key
' object is created lazily per instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class PreventiveMaintenanceJobProcess

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Each key below is this value, a dot, and the operation.
    ''' </summary>
    Public Const ClassName As String = "PreventiveMaintenanceJobProcess"

#Region "Keys"

    Public Const Insert As String = "PreventiveMaintenanceJobProcess.INSERT"
    Public Const InsertBegin As String = "PreventiveMaintenanceJobProcess.INSERT.BEGIN"
    Public Const Update As String = "PreventiveMaintenanceJobProcess.UPDATE"
    Public Const [Delete] As String = "PreventiveMaintenanceJobProcess.DELETE"
    Public Const List As String = "PreventiveMaintenanceJobProcess.LIST"
    Public Const [Select] As String = "PreventiveMaintenanceJobProcess.SELECT"

    ''' <summary>
    ''' Extends the LIST key with ".RelatedRecords", so it reads as a kind of list.
    ''' </summary>
    Public Const ListRelatedRecords As String = "PreventiveMaintenanceJobProcess.LIST.RelatedRecords"
    ''' <summary>
    ''' An instance field set from the constant at construction, so callers holding an object can
    ''' read the key without naming the type. It always equals ListRelatedRecords.
    ''' </summary>
    Public ReadOnly ListRelatedRecordsKey As String = ListRelatedRecords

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
    ''' The runtime type name, "PreventiveMaintenanceJobProcess" here, is what gets formatted.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' A fresh table per call: the helper adds the basic set from this instance, then the
    ''' sub-action helper runs only when includeSubActions is True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
            GetAllActions_AddSubActions(hstActions)
        End If

        Return hstActions
    End Function
    ''' <summary>
    ''' Adds the related-records key for Client, Server and Service execution.
    ''' </summary>
    Private Sub GetAllActions_AddSubActions(ByVal hstActions As System.Collections.Hashtable)
        AddActionToHashTable(hstActions, ListRelatedRecords, New Execute() {Execute.Client, Execute.Server, Execute.Service})
    End Sub

#End Region

#Region "Display Lists"

    ''' <summary>
    ''' Nothing until DisplayList is first read, then reused for this instance.
    ''' </summary>
    Private m_displayList As Display.Keys.PreventiveMaintenanceJobProcess.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.PreventiveMaintenanceJobProcess.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.PreventiveMaintenanceJobProcess.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
