' Adds one new billing cycle history row for the account type given to the constructor, lets the
' user pick its start time, and submits it. On load the form asks the controller for a
' "BillingCycleHistory.INSERT.BEGIN" state, keeps the returned DataSet in _resultSet, and adds a
' row holding a fresh GUID, that account type, IsFullBill 0, Status 0 and the current time.
' Schedule writes the picker's date into the table's first row and sends the same DataSet back as
' "BillingCycleHistory.INSERT". Load must therefore have run before Schedule, since _resultSet is
' only set there.
Imports Unique.CAIRS.Common.Schema

Public Class FrmRunEntireBill
    Dim _resultSet As DataSet
    Dim _accountType As BillingAccount.Account_Type

    Sub New(ByVal accountType As BillingAccount.Account_Type)
        InitializeComponent()
        _accountType = accountType
    End Sub

    Private Sub FrmRunEntireBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim state As New Unique.Utilities.ModelState("BillingCycleHistory.INSERT.BEGIN")
        WinController.TransferControl(state)
        Dim resultSet = DirectCast(state.HashTable("DataSet"), DataSet)
        _resultSet = resultSet

        Dim cycleHistory As New BillingCycleHistory
        ' The label text comes from the caption of the requested start time column in the returned
        ' schema, not from a literal.
        lblScheduleDate.Text = resultSet.Tables(cycleHistory.TableName).Columns(cycleHistory.Fn(BillingCycleHistory.Fields.Requested_Start_Time, False)).Caption

        ' One timestamp is shared by the row default, the picker minimum and the picker value, so
        ' the three agree and no earlier date can be chosen.
        Dim currentDate As Date = Now

        Dim newRow As DataRow = resultSet.Tables(cycleHistory.TableName).NewRow
        With newRow
            .Item(cycleHistory.Fn(BillingCycleHistory.Fields.GUID, False)) = Guid.NewGuid
            .Item(cycleHistory.Fn(BillingCycleHistory.Fields.Account_Type, False)) = _accountType
            .Item(cycleHistory.Fn(BillingCycleHistory.Fields.IsFullBill, False)) = CByte(0)
            .Item(cycleHistory.Fn(BillingCycleHistory.Fields.Status, False)) = CByte(0)
            .Item(cycleHistory.Fn(BillingCycleHistory.Fields.Requested_Start_Time, False)) = currentDate
        End With
        resultSet.Tables(cycleHistory.TableName).Rows.Add(newRow)

        dtpScheduleDate.MinDate = currentDate
        dtpScheduleDate.Value = currentDate
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        Try
            Dim cycleHistory As New BillingCycleHistory
            ' Rows(0) is the table's first row; when the table came back empty it is the row added
            ' in Load.
            _resultSet.Tables(cycleHistory.TableName).Rows(0).Item(cycleHistory.Fn(BillingCycleHistory.Fields.Requested_Start_Time, False)) = dtpScheduleDate.Value
            Dim state As New Unique.Utilities.ModelState("BillingCycleHistory.INSERT")
            state.HashTable("DataSet") = _resultSet
            WinController.TransferControl(state)
            Me.Close()
        Catch ex As Exception
            ' On failure Me.Close is skipped, so the form stays open with its DataSet and the user
            ' can try scheduling again.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub btnViewCycle_Click(sender As Object, e As EventArgs) Handles btnViewCycle.Click
        ' Opens the billing cycle plan form for the same account type, passing Nothing for its
        ' other two arguments.
        Dim Form As New FrmBillingCyclePlanMain(Nothing, _accountType, Nothing)
        Form.ShowForm()
    End Sub
End Class
