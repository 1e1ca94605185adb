' Holds the action keys for conference call participant master records and returns them from the
' IActionBasic properties, one constant per basic verb. GetAllActions creates a new Hashtable on
' each call, has AddBasic fill it using this instance and the caller's flag, and adds nothing of
' its own. DisplayList is built lazily and kept in a private field.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Namespace Actions

    Public Class ConferenceCallParticipantMaster
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "ConferenceCallParticipantMaster"

        ''' <summary>
        ''' The constants follow the pattern ClassName.VERB. For example, Insert is
        ''' ConferenceCallParticipantMaster.INSERT. The key properties below return these same
        ''' strings, so both access routes see identical text.
        ''' </summary>
        Public Const Insert As String = "ConferenceCallParticipantMaster.INSERT"
        ''' <summary>
        ''' InsertBegin extends the INSERT key with a further BEGIN segment, giving a separate key
        ''' from Insert.
        ''' </summary>
        Public Const InsertBegin As String = "ConferenceCallParticipantMaster.INSERT.BEGIN"
        Public Const Update As String = "ConferenceCallParticipantMaster.UPDATE"
        Public Const Delete As String = "ConferenceCallParticipantMaster.DELETE"
        Public Const List As String = "ConferenceCallParticipantMaster.LIST"
        Public Const [Select] As String = "ConferenceCallParticipantMaster.SELECT"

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
                ' The group name comes from Me.GetType.Name at run time, so it follows the class's
                ' actual type name rather than the ClassName constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.ConferenceCallParticipantMaster.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' Everything in the returned table comes from this helper call. The flag is forwarded
            ' unchanged, and this group registers no extra sub-actions.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.ConferenceCallParticipantMaster.DisplayList
            Get
                ' On the first read the field is Nothing, so a DisplayList is created. Every later
                ' read returns that same object.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.ConferenceCallParticipantMaster.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
