' Data access for conference participant master records. A shared settings builder configures it,
' and it relies on the base class for everything except how delete failures are reported.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.MetaData

Public Class ConferenceCallParticipantMaster
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.ConferenceCallParticipantMaster

#Region " Standard "
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    ''' <summary>
    ''' Shared so it can run inside MyBase.New; it sets the shared action class field before
    ''' building the helper from it.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.ConferenceCallParticipantMaster()
        Settings = New DAOBaseHelper(m_actionClass, _
            "Handles Conference Call Participants processes")
        Settings.SourceSchema = New Schema.ConferenceParticipantMaster()
        Settings.Displays.InsertUpdate = "ConferenceCallParticipantMaster.InsertUpdate"
        Settings.Displays.ListClass = m_actionClass.DisplayList
        Settings.UpdateActionAllowsAllChanges = True
    End Function
#End Region

    ''' <summary>
    ''' Always ends by throwing a UniqueException. A reference-constraint conflict gets a readable
    ''' in-use message and keeps the database error as the inner exception. Any other error uses its
    ''' full text as the message.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException_ThrowItemInUseError(ByVal ex As System.Data.Common.DbException)
        Dim msg As String = String.Empty

        If ex.Message.Contains("conflicted with the REFERENCE constraint") Then
            msg = "This participant is attached to other conference calls and can not be deleted at this time."
            Throw New Utilities.UniqueException(msg, ex)
        End If

        Throw New Utilities.UniqueException(ex.ToString())

    End Sub

End Class
