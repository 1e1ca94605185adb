' Data access for service manager configuration whose list and status views show four date columns
' with their time. Settings wires the schema, the insert/update key and the action class's list
' display. DoSelectStatus answers the custom status key by listing through the status
' insert/update display, and the DoList override applies the same date-and-time treatment to the
' standard list. Both read the table back from the "DataSet" entry after the base list has filled
' it.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase

Public Class ServiceManagerConfiguration : Inherits DAOBase
    Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.ServiceManagerConfiguration
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass,
                                           "Service Manager Configuration")
        helper.SourceSchema = New Schema.ServiceManagerConfiguration
        helper.Displays.InsertUpdate = "ServiceManagerConfiguration.InsertUpdate"
        ' The list display is read from the action class, the same source the DoList override uses
        ' to find its column names.
        helper.Displays.ListClass = m_actionClass.DisplayList
        Return helper
    End Function
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.SelectStatusKey
                DoSelectStatus(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Private Shared m_actionClass As Common.Actions.ServiceManagerConfiguration


    ''' <summary>
    ''' Uses the two-argument DoList with the status display, then finds columns by names from that
    ''' display's schema, ServiceManagerStatus, rather than the view schema that the standard list
    ''' uses.
    ''' </summary>
    Private Sub DoSelectStatus(ByVal p_modelState As Utilities.ModelState)
        Dim dspInsertUpdate As New Common.Display.Keys.ServiceManagerStatus.DisplayInsertUpdate
        DoList(p_modelState, dspInsertUpdate)
        ' Only the first table of the data set is adjusted.
        Dim dt As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(dspInsertUpdate.SchemaRef.Fn(Schema.ServiceManagerStatus.Fields.Status_Last_Updated_Date)))
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(dspInsertUpdate.SchemaRef.Fn(Schema.ServiceManagerStatus.Fields.Date_Last_Started)))
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(dspInsertUpdate.SchemaRef.Fn(Schema.ServiceManagerStatus.Fields.Date_Last_Completed)))
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(dspInsertUpdate.SchemaRef.Fn(Schema.ServiceManagerStatus.Fields.Next_Expected_Process_Run_Time)))
    End Sub

    ''' <summary>
    ''' After the base list, four columns of ServiceManagerStatusView are marked as
    ''' date-and-time: the same four status dates that the insert/update display marks.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
        ' The base list must have stored a DataSet under "DataSet" with at least one table, or
        ' this cast and index fail.
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(m_actionClass.DisplayList.SchemaRef.Fn(Schema.View.ServiceManagerStatusView.Fields.Status_Last_Updated_Date)))
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(m_actionClass.DisplayList.SchemaRef.Fn(Schema.View.ServiceManagerStatusView.Fields.Date_Last_Started)))
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(m_actionClass.DisplayList.SchemaRef.Fn(Schema.View.ServiceManagerStatusView.Fields.Date_Last_Completed)))
        Common.Display.Properties.SetColumnToDateAndTime(dt.Columns(m_actionClass.DisplayList.SchemaRef.Fn(Schema.View.ServiceManagerStatusView.Fields.Next_Expected_Process_Run_Time)))

    End Sub


End Class
