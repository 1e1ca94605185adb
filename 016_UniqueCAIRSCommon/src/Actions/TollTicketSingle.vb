' Provides the action keys for single toll ticket records and returns them through the
' IActionBasic properties. GetAllActions delegates the whole filling of a new Hashtable to
' AddBasic, together with this instance and the caller's flag. A DisplayList object is created
' lazily and kept for reuse.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Namespace Actions

    Public Class TollTicketSingle
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "TollTicketSingle"

        ''' <summary>
        ''' The pattern is ClassName.VERB. For example, List gives TollTicketSingle.LIST. Each
        ''' property below returns its matching constant, so both routes give the same string.
        ''' </summary>
        Public Const Insert As String = "TollTicketSingle.INSERT"
        ''' <summary>
        ''' Extends INSERT with BEGIN, making a key separate from Insert.
        ''' </summary>
        Public Const InsertBegin As String = "TollTicketSingle.INSERT.BEGIN"
        Public Const Update As String = "TollTicketSingle.UPDATE"
        Public Const Delete As String = "TollTicketSingle.DELETE"
        Public Const List As String = "TollTicketSingle.LIST"
        Public Const [Select] As String = "TollTicketSingle.SELECT"

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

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
                ' Uses the name of the actual runtime type, not the ClassName constant, so the two
                ' can drift apart if the class is renamed.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.TollTicketSingle.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' The only source of entries. No sub-actions are added here even when the flag is
            ' True.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.TollTicketSingle.DisplayList
            Get
                ' The first read creates the DisplayList, and later reads return the same one. A
                ' new TollTicketSingle starts without one.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.TollTicketSingle.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
