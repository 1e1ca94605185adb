' Defines the action keys for global search: list, update, and six system administration keys for
' the search service. Only ListKey and UpdateKey return keys. The other four IActionBasic
' properties return Nothing, so this group has no insert, delete or select. GetAllActions adds the
' administration keys whether or not includeSubActions is set.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class GlobalSearch

    Implements IActionClass, IActionBasic

    Public Const ClassName As String = "GlobalSearch"

#Region "Keys"

    ''' <summary>
    ''' Like every key here, it starts with the class name and a dot.
    ''' </summary>
    Public Const List As String = "GlobalSearch.LIST"

    Public Const Update As String = "GlobalSearch.UPDATE"

    ''' <summary>
    ''' The administration keys share a SystemAdmin segment in place of one of the basic operation
    ''' names.
    ''' </summary>
    Public Const StartService As String = "GlobalSearch.SystemAdmin.StartService"
    Public Const StopService As String = "GlobalSearch.SystemAdmin.StopService"
    Public Const RestartService As String = "GlobalSearch.SystemAdmin.RestartService"
    Public Const Reindex As String = "GlobalSearch.SystemAdmin.Reindex"
    Public Const Ping As String = "GlobalSearch.SystemAdmin.Ping"

    Public Const TestQuery As String = "GlobalSearch.SystemAdmin.TestQuery"
#End Region

#Region "Overriddes from ActionBase"

    ''' <summary>
    ''' Returns Nothing rather than an empty string, so code that reads these four properties gets a
    ''' null key.
    ''' </summary>
    Public ReadOnly Property [DeleteKey]() As String Implements IActionBasic.DeleteKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property [InsertBeginKey]() As String Implements IActionBasic.InsertBeginKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property [InsertKey]() As String Implements IActionBasic.InsertKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property [ListKey]() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property [SelectKey]() As String Implements IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property [UpdateKey]() As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property


    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' The helper receives this instance, whose delete, insert-begin, insert and select keys are
    ''' Nothing. The six administration keys are then added on every call, each for Client, Server
    ''' and Service, independent of includeSubActions.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        AddActionToHashTable(hstActions, StartService, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        AddActionToHashTable(hstActions, StopService, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        AddActionToHashTable(hstActions, RestartService, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        AddActionToHashTable(hstActions, Reindex, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        AddActionToHashTable(hstActions, Ping, New Execute() {Execute.Client, Execute.Server, Execute.Service})

        AddActionToHashTable(hstActions, TestQuery, New Execute() {Execute.Client, Execute.Server, Execute.Service})

        Return hstActions
    End Function

#End Region

End Class
End Namespace
