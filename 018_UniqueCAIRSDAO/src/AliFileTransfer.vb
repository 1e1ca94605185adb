''' <summary>
''' Configures the data-access object for ALI file transfer records and adjusts how its select and
''' log-list results are shown. Settings builds the helper for the base constructor and, as a side
''' effect, replaces the shared action instance. Selecting and the log-list action both load rows
''' through DoList with their own display key, then mark one date column of the first returned table
''' as date-only. Updates go straight to DoUpdate_UpdateData.
''' </summary>
Public Class AliFileTransfer
  Inherits DAOBase

  ''' <summary>
  ''' Shared by every instance and reassigned whenever an instance is constructed, so it holds the
  ''' action object from the most recent construction.
  ''' </summary>
  Private Shared m_actionClass As Unique.CAIRS.Common.Actions.AliFileTransfer
#Region "Sub New And Settings"
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.AliFileTransfer()
    Dim h As New DAOBaseHelper(m_actionClass, "Ali File Transfer")
    h.SourceSchema = New Unique.CAIRS.Common.Schema.AliFileTransfer()
    h.Displays.InsertUpdate = "AliFileTransfer.InsertUpdate"
    Return h
  End Function
#End Region

  Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
    DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.AliFileTransfer.DisplayInsertUpdate(), True)
    If Not p_modelState Is Nothing Then
      ' DoList leaves its result under "DataSet". When there is no DataSet or it has no tables,
      ' the column format step is skipped and the rows are shown as loaded.
      Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
      If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
        Dim dc As DataColumn = ds.Tables(0).Columns(Common.Schema.AliFileTransfer.Fields.Last_Push_Date_Time.ToString)
        Common.Display.Properties.ColumnDataFormat(dc) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.DateOnly
      End If
    End If
  End Sub

  Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      ' Log listing uses a separate display key and formats the log table's Date_Time column
      ' instead of the last push time.
      Case "AliFileTransfer.LIST.LOADLOGS"
        DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.AliFileTransfer.DisplayListLogs(), True)
        If Not p_modelState Is Nothing Then
          Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
          If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
            Dim dc As DataColumn = ds.Tables(0).Columns(Common.Schema.AliFileTransferLog.Fields.Date_Time.ToString)
            Common.Display.Properties.ColumnDataFormat(dc) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.DateOnly
          End If
        End If
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub
  Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
    DoUpdate_UpdateData(p_modelState, True)
  End Sub

End Class
