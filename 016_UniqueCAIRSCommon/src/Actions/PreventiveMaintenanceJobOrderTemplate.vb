' Declares the six basic action keys for preventive maintenance job order templates and exposes
' them through IActionBasic to generic code. GetAllActions fills a new table with the helper's
' basic set and adds nothing else. A DisplayList key object is created the first time it is read
' and then reused for the same instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class PreventiveMaintenanceJobOrderTemplate

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Every key below begins with this value followed by a dot.
    ''' </summary>
    Public Const ClassName As String = "PreventiveMaintenanceJobOrderTemplate"

#Region "Keys"

    Public Const Insert As String = "PreventiveMaintenanceJobOrderTemplate.INSERT"
    Public Const InsertBegin As String = "PreventiveMaintenanceJobOrderTemplate.INSERT.BEGIN"
    Public Const Update As String = "PreventiveMaintenanceJobOrderTemplate.UPDATE"
    ''' <summary>
    ''' Delete and Select are VB keywords, hence the brackets.
    ''' </summary>
    Public Const [Delete] As String = "PreventiveMaintenanceJobOrderTemplate.DELETE"
    Public Const List As String = "PreventiveMaintenanceJobOrderTemplate.LIST"
    Public Const [Select] As String = "PreventiveMaintenanceJobOrderTemplate.SELECT"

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
    ''' Formats the runtime type name, so a derived type would get its own group name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Returns a new Hashtable on each call. The If block is empty, so both flag values give the
    ''' same entries beyond what the helper adds.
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
    ''' Stays Nothing until DisplayList is read. From then on, the same object is returned.
    ''' </summary>
    Private m_displayList As Display.Keys.PreventiveMaintenanceJobOrderTemplate.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.PreventiveMaintenanceJobOrderTemplate.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.PreventiveMaintenanceJobOrderTemplate.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
