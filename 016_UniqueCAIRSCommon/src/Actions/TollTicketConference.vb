' Declares the action keys for toll ticket conference records and exposes them through
' IActionBasic. GetAllActions passes a new Hashtable, this instance and the sub-action flag to
' AddBasic, and returns whatever that helper put in. The DisplayList property hands out one lazily
' created object per instance.
Imports System.Collections
Imports Unique.CoreBase.ActionBase
Namespace Actions

    Public Class TollTicketConference
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "TollTicketConference"

        ''' <summary>
        ''' Each constant joins TollTicketConference, a dot and a verb. For example, Update becomes
        ''' TollTicketConference.UPDATE. Keys are matched as exact strings, so changing one changes
        ''' which action it refers to.
        ''' </summary>
        Public Const Insert As String = "TollTicketConference.INSERT"
        ''' <summary>
        ''' The BEGIN suffix keeps this key apart from the plain INSERT key.
        ''' </summary>
        Public Const InsertBegin As String = "TollTicketConference.INSERT.BEGIN"
        Public Const Update As String = "TollTicketConference.UPDATE"
        Public Const Delete As String = "TollTicketConference.DELETE"
        Public Const List As String = "TollTicketConference.LIST"
        Public Const [Select] As String = "TollTicketConference.SELECT"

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
                ' Derived at run time from the type's own name, not from the ClassName constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.TollTicketConference.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' This group adds no sub-actions of its own, so the helper call alone determines the
            ' table's contents.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.TollTicketConference.DisplayList
            Get
                ' Created the first time DisplayList is read. The same object is then returned for
                ' as long as this instance lives.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.TollTicketConference.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
