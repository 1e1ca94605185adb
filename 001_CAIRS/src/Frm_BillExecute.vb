' Starts a new bill run for an account and reads the date the next bill should start from. Both
' public functions run the "BillExecution.INSERT.BEGIN" action for the account GUID and read the
' DataSet it returns. ShowRunBill keeps that model in m_modelNewBill, initialises amcNewBill with
' it and shows the dialog modally. The run button passes the same model to TransferControl again,
' so ShowRunBill has to set up the model before that button is used.
Option Strict On

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox
Imports Unique
Public Class Frm_BillExecute

    Private m_accountGuid As Guid
    Public Function ShowRunBill(ByVal ownerForm As Form, ByVal accountGuid As Guid) As DialogResult
        m_accountGuid = accountGuid
        Dim model As ModelState = New ModelState("BillExecution.INSERT.BEGIN")
        model.HashTable("GUID") = accountGuid
        'Run our action to begin the insert
        If Not TransferControl(model, ownerForm, True) Then
            ' Both failure paths return Cancel without ever showing the dialog.
            Return Windows.Forms.DialogResult.Cancel
        End If

        If Not model.HashTable.Contains("DataSet") Then
            Call DisplayMessage.ShowMessage(ownerForm, "No data was returned", "Error", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Return Windows.Forms.DialogResult.Cancel
        End If
        m_modelNewBill = model

        amcNewBill.Initialize(m_modelNewBill, 0, Nothing)
        Return ShowDialog(ownerForm)

    End Function

    Public Function NextRunBeginBillDate(ByVal ownerForm As Form, ByVal accountGuid As Guid) As Date
        Dim sn As New Unique.DTO.Table.BilledHistory.SchemaName

        Dim model As ModelState = New ModelState("BillExecution.INSERT.BEGIN")
        model.HashTable("GUID") = accountGuid
        'Run our action to begin the insert
        If Not TransferControl(model, ownerForm, True) Then
            ' Returning Nothing from a Date function gives the default Date value (Date.MinValue),
            ' not a null, on every failure path here.
            Return Nothing
        End If

        ' Get the next run begin date as the bill from date for this bill
        Try
            If Not model.HashTable.Contains("DataSet") Then
                Return Nothing
            End If

            Dim nextBillFromDate As New Data.DataSet
            nextBillFromDate = CType(model.HashTable("DataSet"), Data.DataSet)
            ' Reads the bill-from date column of the first row of the first table; a missing row
            ' or a non-date value throws and is caught below.
            Dim x As Date = CType(nextBillFromDate.Tables(0).Rows(0).Item(sn.FnBillFromDate(False)), Date)
            Return x
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Private m_modelNewBill As ModelState
    Private Sub cmdRunAttended_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunAttended.Click
        ' On success this closes the modal dialog with OK once the handler returns.
        If TransferControl(m_modelNewBill, Me, True) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub
End Class
