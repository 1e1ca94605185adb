Imports Unique.Utilities

''' <summary>
''' The sign-ins of one user (the Logged in Users records, SecurityMonitor.LIST, whose User_Guid
''' is the user): computer, address, sign-in time and last heartbeat, read-only, in a window of
''' its own.
''' </summary>
Public Class FrmSecurityLogList
    Inherits System.Windows.Forms.Form

    Private ReadOnly GridSearchControl1 As New GridSearchControl With {.Name = "GridSearchControl1", .Dock = DockStyle.Top, .BannerLabelText = "User Activity", .InitialSearchText = "Search"}
    Private ReadOnly grdSecurityLog As New GridControl With {.Name = "grdSecurityLog", .Dock = DockStyle.Fill}

    Public Sub New()
        MyBase.New()
        Me.Text = "User Activity"
        Me.ClientSize = New Size(760, 480)
        Me.Controls.Add(grdSecurityLog)
        Me.Controls.Add(GridSearchControl1)
    End Sub

    ''' <summary>
    ''' Loads the user's rows and shows the window. False (nothing shown) when the list could not be
    ''' loaded.
    ''' </summary>
    Public Function ShowForm(ByVal userGuid As Guid) As Boolean
        Dim listModel As New ModelState(Unique.CAIRS.Common.Actions.SecurityMonitor.List)
        If Not WinController.TransferControl(listModel, Nothing, True) Then Return False
        Dim ds As DataSet = TryCast(listModel.HashTable("DataSet"), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return False

        Dim userColumn As String = Unique.CAIRS.Common.Schema.SecurityMonitor.Fields.User_Guid.ToString()
        Dim table As DataTable = ds.Tables(0)
        If table.Columns.Contains(userColumn) Then
            For Each row As DataRow In table.Select()
                If GuidHelper.ObjectToGuid(row(userColumn)) <> userGuid Then row.Delete()
            Next
            table.AcceptChanges()
        End If

        grdSecurityLog.InitControl(ds, False, 0, True)
        GridSearchControl1.InitControl(grdSecurityLog, "", True, False)
        If table.Rows.Count = 0 Then grdSecurityLog.ClearGridContents("(no activity recorded for this user)", True)
        Me.Show()
        Return True
    End Function

End Class
