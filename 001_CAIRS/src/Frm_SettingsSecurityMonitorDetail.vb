Imports Unique.CAIRS.Common.Schema
Public Class Frm_SettingsSecurityMonitorDetail
    Inherits CAIRSMenuForm
#Region "Constructor"
    Private m_userGuid As Guid
    Private m_source As String
    Private m_dtDate As DateTime
    ''' <summary>
    ''' The fields are stored before InitForm runs, because InitForm reads them.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs, ByVal p_Guid As Guid, ByVal p_source As String, ByVal p_dt As DateTime)
        MyBase.New(e)
        m_userGuid = p_Guid
        m_source = p_source
        m_dtDate = p_dt
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()

        ' initialize the grid search control 
        GridSearchControl1.InitControl(personalActivityLogGrid, , , False)
    End Sub
#End Region

#Region " Init Form "

    Public Sub InitForm()
        Try
            Dim activityLog As New Frm_SettingsActivityLogging(m_e)
            ' The current time is passed as text, so its format follows the current culture.
            Dim userActivityLogDt As DataTable = activityLog.GetRecords(m_userGuid, m_source, CStr(Now()))
            personalActivityLogGrid.uGrid.DataSource = userActivityLogDt
            ' This is a 12-hour clock with an AM/PM marker, for example 03/07/2024 02:05:09 PM.
            personalActivityLogGrid.uGrid.DisplayLayout.Bands(0).Columns("Activity_Date").Format = "MM/dd/yyyy hh:mm:ss tt"
            ' Hidden columns stay in the band, so they are still copied into the detail row below.
            personalActivityLogGrid.uGrid.DisplayLayout.Bands(0).Columns("GUID").Hidden = True
            personalActivityLogGrid.uGrid.DisplayLayout.Bands(0).Columns("UserGUID").Hidden = True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Every tick reloads the whole list. The interval is 5000 ms, so the list reloads every 5
    ''' seconds while the timer runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        InitForm()
    End Sub


    Private Sub ActivityLogGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles personalActivityLogGrid.DoubleClickRow
        'open the details

        Dim frmDetail As Form ' new form to hold the details of the action

        'Get the details from the selected row 
        Dim ds As DataSet = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        Dim userActivityLog As New UserActivityLog

        ' Exactly one row must be selected. Zero or several selected rows show the message, and a
        ' group-by row does nothing.
        If (personalActivityLogGrid.UltraGrid.Selected.Rows.Count = 1) Then
            'did the user select a single row only?
            If Not (personalActivityLogGrid.UltraGrid.Selected.Rows(0).IsGroupByRow()) Then
                'is the selected row a Data row or a Group row?
                'create a dataset 
                ds = New DataSet
                ' A DataSet source uses the schema of its first table. Any other source is treated
                ' as a DataTable.
                If personalActivityLogGrid.uGrid.DataSource.GetType.ToString = GetType(DataSet).ToString Then
                    'create a datatable based on the structure of the source table (generic table)
                    Dim basedataset As New DataSet
                    basedataset = personalActivityLogGrid.uGrid.DataSource
                    If basedataset.Tables.Count > 0 Then
                        dt = basedataset.Tables(0).Clone
                    End If
                Else
                    'create a datatable based on the structure of the source table (generic table)
                    dt = DirectCast(personalActivityLogGrid.uGrid.DataSource, DataTable).Clone
                End If
                'create a new datarow 

                dr = dt.NewRow

                'fill the datarow with values from the selected row values (ActivityLog datatable structure)

                For i As Integer = 0 To personalActivityLogGrid.UltraGrid.DisplayLayout.Bands(0).Columns.Count - 1
                    ' Cell i fills column i of the cloned schema, so the grid columns must keep
                    ' the table's order. The values are the displayed text, not the raw cell
                    ' values.
                    dr.Item(i) = personalActivityLogGrid.UltraGrid.Selected.Rows(0).Cells(i).Text
                Next

                'add it to the datatable 
                dt.Rows.Add(dr)
                'add the datatable to the dataset

                ds.Tables.Add(dt)

                'create a form of the same type than the selected row
                frmDetail = New Frm_SettingsActivityLoggingDetails(ds)

                'shows the details view 

                frmDetail.Show()
            Else
                'user selected a Group By row 

            End If
        Else
            DisplayMessage.ShowMessage("You have to select a row in order to display the details!", MsgBoxStyle.OkOnly, Nothing)
        End If


    End Sub

End Class
