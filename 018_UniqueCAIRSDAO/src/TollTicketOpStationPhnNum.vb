' Stores operator station phone numbers, reducing each number to digits before the base insert or
' update writes it. Both overrides replace the model state's DataSet with the cleaned one and then
' delegate to the base class, so the cleaning has to come before the base call.
Imports Unique.CAIRS.Common

Public Class TollTicketOpStationPhnNum
  Inherits DAOBase

#Region " Data Access Instantiation Code "

#Region " Constructor "
  Public Sub New()
    MyBase.New(Settings)
  End Sub
#End Region

#Region " Configuration "
  Private Shared m_actionClass As Common.Actions.TollTicketOpStationPhnNum
  Private Shared Function Settings() As DAOBase.DAOBaseHelper

    m_actionClass = New Common.Actions.TollTicketOpStationPhnNum
    Dim retVal As New DAOBase.DAOBaseHelper(m_actionClass, "Manage operator phone numbers")
    retVal.SourceSchema = New Common.Schema.TollTicketOpStationPhnNum
    retVal.Displays.InsertUpdate = "TollTicketOpStationPhnNum.InsertUpdate"
    retVal.Displays.ListClass = m_actionClass.DisplayList
    Return retVal

  End Function

#End Region

#End Region

#Region " Data Access Methods "

  Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)

    p_modelState.HashTable.Item("DataSet") = FixPhoneNumbers(p_modelState)
    MyBase.DoInsert(p_modelState)

  End Sub

  Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)

    p_modelState.HashTable.Item("DataSet") = FixPhoneNumbers(p_modelState)
    MyBase.DoUpdate(p_modelState)

  End Sub
  ''' <summary>
  ''' Rewrites the Phone_Number column of every row in the first table in place and returns the same
  ''' DataSet object, so the callers' reassignment stores the instance already held.
  ''' </summary>
  Private Function FixPhoneNumbers(ByVal p_modelState As Utilities.ModelState) As DataSet
    Dim datPhone As New Schema.TollTicketOpStationPhnNum
    Dim datDS As DataSet = p_modelState.HashTable("DataSet")
    Dim datOpStationPhnNum As DataTable = datDS.Tables(0)
    Dim sName As String

    For Each datRow As DataRow In datOpStationPhnNum.Rows
      ' The utility strips formatting characters, and ToString first turns a DBNull field into an
      ' empty string.
      sName = Utilities.Numbers.MakePhoneNumberWithoutAnythingButNumbers(datRow(datPhone.Fn(Schema.TollTicketOpStationPhnNum.Fields.Phone_Number)).ToString())
      datRow(datPhone.Fn(Schema.TollTicketOpStationPhnNum.Fields.Phone_Number)) = sName
    Next
    Return datDS
  End Function
#End Region


End Class
