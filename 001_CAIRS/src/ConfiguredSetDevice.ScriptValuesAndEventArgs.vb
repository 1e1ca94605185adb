' Helper types for loading configured set devices and handling their scripts. A nested query class
' picks out pending SetMain or DirectoryLine script rows. ScriptValueByState captures a changed
' column's original and proposed values from a DataColumnChangeEventArgs, either raw or translated
' through a dropdown lookup. The remaining EventArgs classes carry button, number, delete-script
' and default-guid details to event handlers. NumberChangedEventArgs inherits
' ButtonChangedEventArgs, so a handler typed for button changes can also receive number changes.
Imports System.Exception
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.EntScripts
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.SwitchPreStaging
Imports Unique.Cairs.LegacyAPIs
Imports WelbeNex.Red.Enums
Imports Unique.CoreBase
Imports Unique.ServerLayer
Imports Unique.ServicesLayer
Imports Unique.ServicesLayer.ChangingEventArgs
Imports Unique.UtilitiesServices.Extensions
Imports Unique.Cairs
Imports Unique.ObjectBase
Imports Unique.Meta
Imports Unique.Meta.SchemaModel
Imports System.Transactions
Imports Unique.CAIRS.Common.VB6Lib

''' <summary>
''' This is the base class for the switch numbers, features, etc components.
''' </summary>
''' <remarks></remarks>
Partial Public Class ConfiguredSetDevice
    Implements IDisposable


#Region "Script Regeneration - Events"

    Public Delegate Sub DeviceLoadFailedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " enum ActionProcessing "

    ''' <summary>
    ''' Specifies which actions can be processed
    ''' </summary>
    Public Enum ActionProcessing
        ''' <summary>
        ''' Members take the implicit values 0, 1 and 2 in declaration order, so reordering them
        ''' changes any numeric value that is stored or compared.
        ''' </summary>
        All
        IgnoreScripts
        IgnoreRecord
    End Enum

#End Region

#Region "Load functionality methods"

#Region "TT-19661 - Don't setup button pad if delete and add scripts exist"

#Region "Query classes"

    ''' <summary>
    ''' Class designed to query switch script items
    ''' </summary>
    Partial Friend NotInheritable Class SetupDoNotChangeIfDeleteAndInstallExists

        ''' <summary>
        ''' Supplies the Fn field-name lookup used to index script rows; it must be assigned before
        ''' IsPendingSetMainOrDirectoryLineScript is called, because that method dereferences it for
        ''' every column it reads.
        ''' </summary>
        Public Scripts As SwitchScriptMain

        ''' <summary>
        ''' True when the script row is not deleted, belongs to the SetMain or DirectoryLine table and has a status of zero
        ''' </summary>
        ''' <param name="scpt"></param>
        ''' <returns></returns>
        Friend Function IsPendingSetMainOrDirectoryLineScript(ByVal scpt As DataRow) As Boolean
            ' The RowState check comes first because reading current values from a deleted DataRow
            ' throws, and AndAlso skips the later reads for such rows. For example, a row with
            ' table name "DirectoryLine" and status 0 returns True, while a "SetMain" row with
            ' status 1 returns False.
            Return scpt.RowState <> DataRowState.Deleted AndAlso
                (Convert.ToString(scpt(Scripts.Fn(SwitchScriptMain.Fields.ScriptTableName, False))) = "SetMain" OrElse
                 Convert.ToString(scpt(Scripts.Fn(SwitchScriptMain.Fields.ScriptTableName, False))) = "DirectoryLine") AndAlso
                CInt(scpt(Scripts.Fn(SwitchScriptMain.Fields.ScriptStatus, False))) = 0
        End Function

    End Class

#End Region

#End Region

#End Region

End Class

''' <summary>
''' Pairs a column's pre-edit value with the value being proposed. The constructor is private, so
''' instances come only from the two shared factory methods below.
''' </summary>
Public NotInheritable Class ScriptValueByState

    Public Property OriginalValue As Object

    Public Property ProposedValue As Object

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Both values go through SwitchArgumentIndex.GetLookupValue for the dropdown table tied to the
    ''' changed column's name, so callers compare looked-up values rather than raw stored ones.
    ''' </summary>
    Public Shared Function GetScriptValuesWithDropdown(ByVal ds As DataSet, ByVal e As DataColumnChangeEventArgs) As ScriptValueByState
        Dim values As New ScriptValueByState()
        Dim argIndex As New SwitchArgumentIndex(ds)
        values.ProposedValue = argIndex.GetLookupValue(Displays.DropDownTableName(e.Column.ColumnName), e.ProposedValue)
        ' A row that was added and never accepted has no Original version, and reading it would
        ' throw. In that case OriginalValue stays Nothing.
        If e.Row.HasVersion(DataRowVersion.Original) Then
            Dim origValue As Object = e.Row(e.Column, DataRowVersion.Original)
            values.OriginalValue = argIndex.GetLookupValue(Displays.DropDownTableName(e.Column.ColumnName), origValue)
        End If
        Return values
    End Function

    ''' <summary>
    ''' Same as the dropdown variant but with no lookup: the raw proposed value and, when present,
    ''' the raw original value.
    ''' </summary>
    Public Shared Function GetScriptValues(ByVal e As DataColumnChangeEventArgs) As ScriptValueByState
        Dim values As New ScriptValueByState()
        values.ProposedValue = e.ProposedValue
        If e.Row.HasVersion(DataRowVersion.Original) Then values.OriginalValue = e.Row(e.Column, DataRowVersion.Original)
        Return values
    End Function

End Class

''' <summary>
''' Immutable once built. The channel defaults to 0 when the caller omits it.
''' </summary>
Public Class ButtonChangedEventArgs
    Inherits EventArgs

    Private _btnNumber As Integer
    Private _btnType As Unique.DTO.Table.SetTypeButton.ButtonType
    Private _btnChannel As Integer

    Public ReadOnly Property BtnNumber As Integer
        Get
            Return _btnNumber
        End Get
    End Property

    Public ReadOnly Property BtnType As Unique.DTO.Table.SetTypeButton.ButtonType
        Get
            Return _btnType
        End Get
    End Property

    Public ReadOnly Property BtnChannel As Integer
        Get
            Return _btnChannel
        End Get
    End Property

    Public Sub New(ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, Optional ByVal btnChannel As Integer = 0)
        _btnNumber = btnNumber
        _btnType = btnType
        _btnChannel = btnChannel
    End Sub

End Class

''' <summary>
''' Adds the number text and its Guid on top of the button identity, which is passed unchanged to
''' the base constructor.
''' </summary>
Public Class NumberChangedEventArgs
    Inherits ButtonChangedEventArgs

    Private _number As String
    Private _numberGuid As Guid

    Public ReadOnly Property Number As String
        Get
            Return _number
        End Get
    End Property

    Public ReadOnly Property NumberGuid As Guid
        Get
            Return _numberGuid
        End Get
    End Property

    Public Sub New(ByVal number As String, ByVal numberGuid As Guid, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, Optional ByVal btnChannel As Integer = 0)
        MyBase.New(btnNumber, btnType, btnChannel)
        _number = number
        _numberGuid = numberGuid
    End Sub

End Class

Public Class DeleteScriptsLoadedEventArgs
    Inherits EventArgs

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Starts False. A handler sets it to True so that whoever raised the event can read it back
    ''' after the handlers run.
    ''' </summary>
    Public Property Cancel As Boolean

End Class

''' <summary>
''' Read-only carrier. The DataTable is stored by reference, so a handler that edits DisplayTbl
''' edits the caller's table.
''' </summary>
Public Class BeforeLoadDefaultGuidFromScriptEventArgs
    Inherits EventArgs

    Private _fieldName As String
    Private _displayTbl As DataTable

    Public ReadOnly Property FieldName As String
        Get
            Return _fieldName
        End Get
    End Property

    Public ReadOnly Property DisplayTbl As DataTable
        Get
            Return _displayTbl
        End Get
    End Property

    Public Sub New(ByVal fldName As String, ByVal displayTbl As DataTable)
        _fieldName = fldName
        _displayTbl = displayTbl
    End Sub

End Class
