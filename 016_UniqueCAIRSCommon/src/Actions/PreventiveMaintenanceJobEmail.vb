' Declares the six basic action keys for preventive maintenance job emails and exposes them
' through IActionBasic, so generic code can look them up without naming this class. GetAllActions
' returns only the helper's basic set. A DisplayList key object is built lazily and kept per
' instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class PreventiveMaintenanceJobEmail

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Each key below is this value plus a dot and an operation name.
    ''' </summary>
    Public Const ClassName As String = "PreventiveMaintenanceJobEmail"

#Region "Keys"

    Public Const Insert As String = "PreventiveMaintenanceJobEmail.INSERT"
    Public Const InsertBegin As String = "PreventiveMaintenanceJobEmail.INSERT.BEGIN"
    Public Const Update As String = "PreventiveMaintenanceJobEmail.UPDATE"
    ''' <summary>
    ''' The brackets are needed because Delete and Select are VB keywords.
    ''' </summary>
    Public Const [Delete] As String = "PreventiveMaintenanceJobEmail.DELETE"
    Public Const List As String = "PreventiveMaintenanceJobEmail.LIST"
    Public Const [Select] As String = "PreventiveMaintenanceJobEmail.SELECT"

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
    ''' The input is the runtime type name, "PreventiveMaintenanceJobEmail" for this class.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' A fresh Hashtable per call. No sub-actions exist here, so the If block adds nothing and
    ''' includeSubActions reaches only the helper.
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
    ''' Created on the first read of DisplayList and reused by every later read on this instance.
    ''' </summary>
    Private m_displayList As Display.Keys.PreventiveMaintenanceJobEmail.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.PreventiveMaintenanceJobEmail.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.PreventiveMaintenanceJobEmail.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
