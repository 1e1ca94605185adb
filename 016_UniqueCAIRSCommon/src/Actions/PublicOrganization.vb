' Declares the PublicOrganization action group: the six basic keys plus a by-account list key. The
' IActionBasic properties return the basic constants. GetAllActions passes this object to
' AddBasicActionsToHashTable and adds ListByAccount only when sub-actions are requested. The
' by-account key is also readable through an instance property outside any interface, and a
' display-key list is created on first use.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class PublicOrganization
        Implements IActionClass
        Implements IActionBasic
        Public Const ClassName = "PublicOrganization"

        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Its value is "PublicOrganization.LIST.ByAccount". It is registered only as a sub-action.
        ''' </summary>
        Public Const ListByAccount As String = List & ".ByAccount"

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
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Basic keys are added first, then ListByAccount only when includeSubActions is True. With
        ''' False, the by-account key is left out of the table.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then
                AddActionToHashTable(hstActions, ListByAccount, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' Created on the first read and cached in m_displayList for later reads on the same
        ''' instance.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Common.Display.Keys.PublicOrganization.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Common.Display.Keys.PublicOrganization.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
        Private m_displayList As Common.Display.Keys.PublicOrganization.DisplayList

        ''' <summary>
        ''' Not part of any interface this class implements, so callers need a PublicOrganization
        ''' reference to read it.
        ''' </summary>
        Public ReadOnly Property ListByAccountKey() As String
            Get
                Return ListByAccount
            End Get
        End Property

    End Class
End Namespace
