' Declares action keys for UCE state records. It supports update, list and select, plus a
' sub-action key for checking errors. Delete, insert and insert-begin keys are String.Empty.
' GetAllActions has AddBasic fill a new Hashtable, and with sub-actions requested it adds the
' UceHasErrors key as well. DisplayList is built on first read and cached.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Namespace Actions

    Public Class UCEState
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "UCEState"

        Public Const Update As String = "UCEState.UPDATE"
        Public Const List As String = "UCEState.LIST"
        Public Const [Select] As String = "UCEState.SELECT"
        ''' <summary>
        ''' A four-part key under SELECT: UCEState.SELECT.UceHasErrors. It is a different string
        ''' from Select, so both can live in one action table.
        ''' </summary>
        Public Const UceHasErrors As String = "UCEState.SELECT.UceHasErrors"

        ''' <summary>
        ''' No DELETE constant is declared, so this property returns String.Empty, as do
        ''' InsertBeginKey and InsertKey.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' Unlike UCEEvent, this group has a real Select key, UCEState.SELECT.
        ''' </summary>
        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return [Select]

            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.UCEState.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' The error-check key is registered only when the caller asks for sub-actions. With
            ' False, the table holds only the basic entries.
            If includeSubActions Then
                ' Registered with Execute.Table and Execute.AddAndSearch, the same pair used by
                ' the sub-actions in other groups.
                AddActionToHashTable(hstActions, UceHasErrors, Execute.Table, Execute.AddAndSearch)
            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.UCEState.DisplayList
            Get
                ' Built lazily the first time DisplayList is read, then reused.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.UCEState.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
