' Data access for conference call participant assignment rows. A shared settings builder
' configures it and runs inside the constructor's call to the base class. The list and select
' overrides let the base class run first, then read the DataSet stored under the model state's
' "DataSet" key and mark the participant GUID column visible. Insert and update read the same
' entry and skip the base call when the first table has no rows. If the base update throws, update
' falls back to an update without display.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.MetaData

Public Class ConferenceCallParticipantAssignment
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.ConferenceCallParticipantAssignment

#Region " Standard "
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    ''' <summary>
    ''' Shared so it can be called from MyBase.New; each construction replaces the shared action
    ''' class field, so all instances see the most recently created action object.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.ConferenceCallParticipantAssignment()
        Settings = New DAOBaseHelper(m_actionClass, _
            "Handles Conference Call Participant Assignment processes")
        Settings.SourceSchema = New Schema.ConferenceCallParticipantAssignment()
        Settings.Displays.InsertUpdate = "ConferenceCallParticipantAssignment.InsertUpdate"
        Settings.Displays.ListClass = m_actionClass.DisplayList
        Settings.UpdateActionAllowsAllChanges = True
        ' Assignment rows are tied to their parent through the conference call detail GUID field.
        Settings.ParentGuidFieldName = Schema.ConferenceCallParticipantAssignment.Fields.Conference_Call_Detail_GUID.ToString()
    End Function
#End Region

    ''' <summary>
    ''' Gives other classes in this assembly a way to reach the protected base delete with their own
    ''' model state.
    ''' </summary>
    Friend Sub DoDelete_FromOtherDAOClass(ByVal p_ModelState As Utilities.ModelState)
        MyBase.DoDelete(p_ModelState)
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        ' Runs before the DataSet is read from the model state below.
        MyBase.DoList(p_modelState)

        Dim results As DataSet
        results = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        Dim ccParticipantAssignmentSchema As New Schema.ConferenceCallParticipantAssignment()
        Dim rsParticipantMaster As DataTable = results.Tables(ccParticipantAssignmentSchema.TableName)

        ' The assignment table or its participant GUID column may be absent, and then the result
        ' is left unchanged.
        If Not IsNothing(rsParticipantMaster) Then
            If Not IsNothing(rsParticipantMaster.Columns(ccParticipantAssignmentSchema.Fn(Schema.ConferenceCallParticipantAssignment.Fields.ParticipantGUID))) Then
                Unique.CAIRS.Common.Display.Properties.ColumnVisible(rsParticipantMaster.Columns(ccParticipantAssignmentSchema.Fn(Schema.ConferenceCallParticipantAssignment.Fields.ParticipantGUID))) = True
            End If
        End If
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)

        Dim results As DataSet
        results = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        Dim ccParticipantAssignmentSchema As New Schema.ConferenceCallParticipantAssignment()
        Dim rsParticipantAssignmentMaster As DataTable = results.Tables(ccParticipantAssignmentSchema.TableName)

        ' Unlike DoList, this reads the table and column without checking that they exist.
        Unique.CAIRS.Common.Display.Properties.ColumnVisible(rsParticipantAssignmentMaster.Columns(ccParticipantAssignmentSchema.Fn(Schema.ConferenceCallParticipantAssignment.Fields.ParticipantGUID))) = True

    End Sub

    Public Enum ConvertTo
        Zulu
        Local
    End Enum

    ''' <summary>
    ''' Reads the connect time and does nothing when the read gives DateTime.MinValue. Only Zulu
    ''' writes the UTC form into the UTC connect column; Local leaves the row as it is.
    ''' </summary>
    Private Sub ConvertConnectionTimeToZuluOrToLocal(ByVal drConfDetail As DataRow, ByVal ConvertToTime As ConvertTo)
        Dim s As New Schema.ConferenceCallParticipantAssignment()
        Dim dtConnectionTime As DateTime
        dtConnectionTime = Utilities.IsItDBNull.GetDate(drConfDetail.Item(s.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Connect_Date_Time)))
        If Not dtConnectionTime = DateTime.MinValue Then
            If (ConvertToTime = ConvertTo.Zulu) Then
                drConfDetail.Item(s.Fn(Schema.ConferenceCallParticipantAssignment.Fields.UTC_Connect_Date_Time)) = dtConnectionTime.ToUniversalTime
            End If
        End If
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)

        Dim results As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ' Only the first table is checked; if it is empty, the base insert is never called.
        Dim rsParticipant As DataTable = results.Tables(0)

        'no need for update action if there is nothing to send
        If rsParticipant.Rows.Count <= 0 Then
            Exit Sub
        End If

        p_modelState.HashTable("DataSet") = results
        MyBase.DoInsert(p_modelState)

    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)

        Dim results As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim rsParticipant As DataTable = results.Tables(0)

        'no need for update action if there is nothing to send
        If rsParticipant.Rows.Count <= 0 Then
            Exit Sub
        End If

        p_modelState.HashTable("DataSet") = results

        '! This shouldn't happen with new GUI, but temporarily, if we don't get a dataset, allow update
        '! to insert a new set of records
        Try
            ' Constraints are switched off before the base update. If the update throws, the first
            ' table's rows go through DoUpdateWithoutDisplay with Nothing as the second argument,
            ' and the exception is not rethrown.
            results.EnforceConstraints = False
            MyBase.DoUpdate(p_modelState)
        Catch ex As Exception
            MyBase.DoUpdateWithoutDisplay(rsParticipant, Nothing)
        End Try

    End Sub

End Class
