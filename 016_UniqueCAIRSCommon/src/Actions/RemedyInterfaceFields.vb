' Declares the action keys for Remedy interface fields: the six basic keys plus one key for
' listing Remedy method fields. Generic code reads the basic keys through IActionBasic.
' GetAllActions adds the method-fields key through GetSubActions only when sub-actions are
' requested. A DisplayList key object is created on first read and kept per instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class RemedyInterfaceFields

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Each key below starts with this value and a dot.
    ''' </summary>
    Public Const ClassName As String = "RemedyInterfaceFields"

#Region "Keys"

    Public Const Insert As String = "RemedyInterfaceFields.INSERT"
    Public Const InsertBegin As String = "RemedyInterfaceFields.INSERT.BEGIN"
    Public Const Update As String = "RemedyInterfaceFields.UPDATE"
    Public Const [Delete] As String = "RemedyInterfaceFields.DELETE"
    Public Const List As String = "RemedyInterfaceFields.LIST"
    Public Const [Select] As String = "RemedyInterfaceFields.SELECT"

    ''' <summary>
    ''' Extends the LIST key with a further segment, so it reads as a list variant. Only
    ''' GetAllActions(True) registers it.
    ''' </summary>
    Public Const GetRemedyMethodFields As String = "RemedyInterfaceFields.LIST.GetRemedyMethodFields"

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
    ''' Formats the runtime type name, "RemedyInterfaceFields" for this class.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Builds a new table on each call: the basic set from the helper first, then the sub-action
    ''' when includeSubActions is True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
            GetSubActions(hstActions)
        End If

        Return hstActions
    End Function
    ''' <summary>
    ''' Adds the method-fields key for Client, Server and Service execution.
    ''' </summary>
    Private Sub GetSubActions(ByVal hstActions As System.Collections.Hashtable)
        AddActionToHashTable(hstActions, GetRemedyMethodFields, New Execute() {Execute.Client, Execute.Server, Execute.Service})
    End Sub

#End Region

#Region "Display Lists"

    ''' <summary>
    ''' Nothing until DisplayList is first read. Later reads return the same object.
    ''' </summary>
    Private m_displayList As Display.Keys.RemedyInterfaceFields.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.RemedyInterfaceFields.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.RemedyInterfaceFields.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

#End Region
End Class
End Namespace
