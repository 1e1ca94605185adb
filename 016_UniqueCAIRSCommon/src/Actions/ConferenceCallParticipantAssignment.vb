' Defines the fixed action-key strings for conference call participant assignments and returns
' them through the IActionBasic key properties. Code that only knows the interfaces can therefore
' get this group's insert, update, delete, list and select keys. GetAllActions builds a new
' Hashtable and hands its filling to AddBasic, passing this instance and the sub-action flag. The
' DisplayList object is created on first read and then cached for the life of the instance.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Namespace Actions

    Public Class ConferenceCallParticipantAssignment
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "ConferenceCallParticipantAssignment"

        ''' <summary>
        ''' Each key is the class name, a dot and a verb. For example,
        ''' ConferenceCallParticipantAssignment plus INSERT gives
        ''' ConferenceCallParticipantAssignment.INSERT. Editing a value changes the string that
        ''' callers match on.
        ''' </summary>
        Public Const Insert As String = "ConferenceCallParticipantAssignment.INSERT"
        ''' <summary>
        ''' Adds a BEGIN segment after INSERT, so this is a different string from Insert and the two
        ''' cannot collide as Hashtable keys.
        ''' </summary>
        Public Const InsertBegin As String = "ConferenceCallParticipantAssignment.INSERT.BEGIN"
        Public Const Update As String = "ConferenceCallParticipantAssignment.UPDATE"
        Public Const Delete As String = "ConferenceCallParticipantAssignment.DELETE"
        Public Const List As String = "ConferenceCallParticipantAssignment.LIST"
        Public Const [Select] As String = "ConferenceCallParticipantAssignment.SELECT"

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
                ' Computed from the runtime type name, not from ClassName. Renaming the class
                ' changes this value, while ClassName keeps its written text.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.ConferenceCallParticipantAssignment.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table on every call, so a caller can change the result without affecting later
            ' calls.
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.ConferenceCallParticipantAssignment.DisplayList
            Get
                ' Built on the first read and reused afterwards. Each instance holds its own
                ' DisplayList.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.ConferenceCallParticipantAssignment.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
