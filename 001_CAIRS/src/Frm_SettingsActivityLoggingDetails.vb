''' <summary>
''' Shows one activity log entry (the security monitor's selected row, handed over as a DataSet
''' with one table of one row) read-only, one field per line.
''' </summary>
Public Class Frm_SettingsActivityLoggingDetails
    Inherits System.Windows.Forms.Form

    Private ReadOnly grdDetails As New GridControl With {.Name = "grdDetails", .Dock = DockStyle.Fill}

    Public Sub New(ByVal activityData As DataSet)
        MyBase.New()
        Me.Text = "Activity Log Details"
        Me.ClientSize = New Size(520, 420)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.Add(grdDetails)
        If activityData Is Nothing OrElse activityData.Tables.Count = 0 OrElse activityData.Tables(0).Rows.Count = 0 Then
            grdDetails.ClearGridContents("(no data loaded)", True)
        Else
            grdDetails.InitControl(activityData, False, 0, True)
            grdDetails.UltraGrid.DisplayLayout.Bands(0).CardView = True
        End If
    End Sub

End Class
