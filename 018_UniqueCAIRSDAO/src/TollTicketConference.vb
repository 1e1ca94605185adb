Imports System.Data.Common
Imports Unique.CAIRS.Common.Display.Keys.TollTicketConference
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase

Imports Unique.CAIRS.Common.Schema

Public Class TollTicketConference
  Inherits DAOBase

#Region " Data Access Instantiation Code "

#Region " Constructor "
  Public Sub New()
    MyBase.New(Settings)
  End Sub
#End Region

#Region " Configuration "
  Private Shared m_actionClass As Common.Actions.TollTicketConference

  ''' <summary>
  ''' Runs as the argument to MyBase.New, so it must be Shared. Each new instance replaces the
  ''' shared m_actionClass.
  ''' </summary>
  Private Shared Function Settings() As DAOBase.DAOBaseHelper
    m_actionClass = New Common.Actions.TollTicketConference
    Dim retVal = New DAOBase.DAOBaseHelper(m_actionClass, "Handles Conference Toll Ticket Database processes")
    retVal.SourceSchema = New Schema.ConferenceCallTicketDetail
    ' Each detail row is tied to its parent toll ticket through TollTicketGuid.
    retVal.ParentGuidFieldName = Schema.ConferenceCallTicketDetail.Fields.TTMainGUID.ToString
    retVal.Displays.InsertUpdate = "TollTicketConference.InsertUpdate"
    retVal.Displays.ListClass = m_actionClass.DisplayList

    ' There can be changes to AnswerCode, AnsCode, FileAndHelpFlag and the Operator can change from the
    ' Dialogs.  This is a one-to-many relation and not sure why a Parent Guid field was necessitated.
    retVal.UpdateActionAllowsAllChanges = True
    Return retVal
  End Function

#End Region

#End Region

#Region " Data Access Methods "

  ''' <summary>
  ''' A workaround for DAOBase bellying up with the Action Dialog's BO Guid.
  ''' </summary>
  ''' <param name="p_ModelState"></param>
  ''' <remarks></remarks>
  Friend Sub DoDelete_FromOtherDAOClass(ByVal p_ModelState As Utilities.ModelState)
    MyBase.DoDelete(p_ModelState)
  End Sub

#End Region

#Region " Validation "

  Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
    MyBase.DoInsertBegin(p_modelState)

    ' Reads the default data set, so it must run after the base call has put that data set into
    ' the model state.
    SetPropertiesOnColumnsForInsertBegin(p_modelState)

    'Set the formtting on each updated field to be date and seconds.
    SetConferenceFieldFormatting(p_modelState)
  End Sub

  Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
    MyBase.DoList(p_modelState)
  End Sub

  Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
    ' Select reuses the list path with the insert/update display, then formats the conference
    ' times for the dialog.
    DoList(p_modelState, New DisplayInsertUpdate, True)
    SetConferenceFieldFormatting(p_modelState)
  End Sub

  ''' <summary>
  ''' Expects the default data set with the conference table first, and fails if either is
  ''' missing. ConferenceTime, ConferenceBroke and ResponseTime are set to show date and time.
  ''' </summary>
  Private Sub SetConferenceFieldFormatting(ByVal p_modelState As Utilities.ModelState)
    Dim datDS As DataSet = p_modelState.HashTable.Item(Utilities.ModelState.Key_DataSet)
    Dim datCCR As DataTable = datDS.Tables(0)

    With datCCR
      Display.Properties.SetColumnToDateAndTime(Schema.ConferenceCallTicketDetail.Fields.ConferenceTime.ToString(), datCCR)
      Display.Properties.SetColumnToDateAndTime(Schema.ConferenceCallTicketDetail.Fields.ConferenceBroke.ToString(), datCCR)
      Display.Properties.SetColumnToDateAndTime(Schema.ConferenceCallTicketDetail.Fields.ResponseTime.ToString(), datCCR)
    End With
  End Sub

  ''' <summary>
  ''' Looks the table up by schema table name rather than by position, unlike
  ''' SetConferenceFieldFormatting.
  ''' </summary>
  Private Sub SetPropertiesOnColumnsForInsertBegin(ByVal p_modelState As Utilities.ModelState)
    Dim datConferenceCall As New Schema.ConferenceCallTicketDetail
    Dim datDS As DataSet = p_modelState.HashTable.Item(Utilities.ModelState.Key_DataSet)

    'Do not show Direct or Forwarding Call Indicator on the insert, only on update.
    Display.Properties.ColumnVisible(datDS.Tables(datConferenceCall.TableName).Columns(datConferenceCall.Fn(Schema.ConferenceCallTicketDetail.Fields.CallIndicator)), True) = False
  End Sub

  Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
    MyBase.DoInsert(p_modelState)
  End Sub

  Protected Overrides Sub DoUpdate(ByVal p_ModelState As Utilities.ModelState)
    MyBase.DoUpdate(p_ModelState)
  End Sub

#End Region

End Class
