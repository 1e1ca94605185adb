' Configures the base data-access class with a view that joins toll ticket control numbers to TCO
' records, and adds a drop-down build step after the summary list. The base summary list fills the
' model state's DataSet first, and the override then inspects its first table.
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Keys.TollTicketControlNumbersTCO
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities


'   CONCRETE DAO FACTORY
Public Class TollTicketControlNumbersTCO
  Inherits DAOBase

#Region " Data Access Instantiation Code "

#Region " Constructor "

  Public Sub New()
    MyBase.New(Settings)
  End Sub

#End Region

#Region " Configuration "

  Private Shared m_actionClass As Common.Actions.TollTicketControlNumbersTCO

  Private Shared Function Settings() As DAOBase.DAOBaseHelper
    m_actionClass = New Common.Actions.TollTicketControlNumbersTCO
    Dim retVal As New DAOBase.DAOBaseHelper(m_actionClass, "Joins Toll Ticket Control Numbers to the TCOMain table.")
    retVal.SourceSchema = New Schema.View.TollTicketControlNumbersTCO
    retVal.Displays.InsertUpdate = "TollTicketControlNumbersTCO.InsertUpdate"
    retVal.Displays.ListClass = m_actionClass.DisplayList
    Return retVal
  End Function

#End Region

#End Region

#Region " Data Access Methods "

  Protected Overrides Sub DoSummaryList(ByVal p_modelState As Utilities.ModelState)
    MyBase.DoSummaryList(p_modelState)
    Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)

    ' Stops when the base query returned no data set or no rows, so the column check below never
    ' runs on an empty result.
    If (Not IsDatasetWithRows(ds)) Then Exit Sub

    Dim dt As DataTable = CType(ds.Tables(0), DataTable)
    Dim schTCO As New Schema.View.TollTicketControlNumbersTCO

    ' Drop-downs are built only when the result includes the Component column; a summary list
    ' without that column is returned unchanged.
    If (dt.Columns.Contains(schTCO.Fn(Schema.View.TollTicketControlNumbersTCO.Fields.Component))) Then
      Dim dd As New DropDowns(ds, dt, m_UserPrivs, p_modelState)
      dd.BuildDropDown(String.Empty, schTCO, Nothing, Nothing, p_modelState)
    End If
  End Sub


  Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
    MyBase.DoList(p_modelState)
  End Sub

#End Region

#Region " Validation Methods "

#End Region


End Class
