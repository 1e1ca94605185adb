' Shows a read-only fill percentage report for one record as a list grid plus a chart. The private
' constructor builds a TabListManager over the grid and search control, using settings from
' GetSettings. The public constructor then stores the schema that LoadData relies on. LoadData has
' the manager load the list, takes the schema's view table from its dataset, and pivots it into a
' new table that is bound to the chart. Export hands out both the grid and the chart.
Imports CAIRS.ControlUtilities
Imports Unique.Utilities
Imports CAIRS.DesignFramework
Imports Unique.CAIRS.Common.Schema.View
Imports Microsoft.SqlServer.MessageBox

Public Class FrmFillPercentageBase
    Implements IStandardDataForm

    ''' <summary>
    ''' Built in the private constructor; its DataSetForList holds the tables LoadData reads, and
    ''' its ListSettings caption names the exports.
    ''' </summary>
    Private m_listController As TabListManager
    ''' <summary>
    ''' Supplies the view table name and field-to-column mapping; its runtime subtype decides
    ''' whether the terminal is part of the chart row key.
    ''' </summary>
    Private m_schFill As BaseFillPercentage

    Public Sub New(ByVal schBaseFillPercent As BaseFillPercentage)

        ' m_schFill is still Nothing while the chained constructor runs, so nothing there may
        ' depend on it.
        Me.New()
        m_schFill = schBaseFillPercent
    End Sub

    Private Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_listController = New TabListManager(Me, GetSettings, Me.gridFrameList, Me.GridSearchControl1)
    End Sub

    ''' <summary>
    ''' Configures the list with a caption that is reused for export, BoxDetailGUID as the parent
    ''' field, a named list action and read-only mode.
    ''' </summary>
    Private Function GetSettings() As CAIRSDetailsListForm.TabListHelper

        Dim settings As New CAIRSDetailsListForm.TabListHelper
        settings.BannerImage = My.Resources.Images.Fill_Percentage_32
        settings.Caption = "Fill Percentage Report"
        settings.ParentFieldName = Unique.CAIRS.Common.Schema.ConnectionPath.Fields.BoxDetailGUID.ToString()
        settings.ActionItems.List = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("Connectivity.LIST.ByFillPercentage")
        settings.IsReadOnly = True

        Return settings


    End Function

#Region "IDataForm interface"

    Public ReadOnly Property HasChanges() As Boolean Implements ICAIRSDataForm.HasChanges
        Get
            'Implement as false
            Return False
        End Get
    End Property

#Region "IStandardTabDataForm Members"

    Public Function LoadData(ByVal recordGuid As System.Guid) As Boolean Implements IStandardDataForm.LoadData

        Dim dt As DataTable

        ' When the list fails to load, the chart is left untouched and False is returned.
        If m_listController.LoadList(recordGuid) Then

            dt = Me.m_listController.DataSetForList.Tables(m_schFill.ViewName)

            Return LoadData_LoadChart(dt)

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Pivots the view into one row per key and one Integer column per status, summing
    ''' Total_Paths_In_Group. For example, rows (C1,Used,3), (C1,Free,2) and (C1,Used,4) become a
    ''' single row C1 with Used=7 and Free=2.
    ''' </summary>
    Private Function LoadData_LoadChart(ByVal dtPathAvailability As DataTable) As Boolean

        Try
            Dim pathIDColumnName As String

            pathIDColumnName = String.Empty

            ' For other schema types the key stays Guid.Empty, so rows are grouped by connection
            ' alone.
            If TypeOf m_schFill Is BuildingFillPercentage Then
                pathIDColumnName = BuildingFillPercentage.AdditionalFields.TerminalGUID.ToString()
            End If

            'Resive the previous chart to avoid direct Binding.
            Dim dtPathAvailabilityNew As DataTable = New DataTable

            Dim col As DataColumn
            Dim row As DataRow
            Dim strMasterRegionID As String = String.Empty
            Dim pathRegionKey As Guid = Guid.Empty
            Dim regionID As Guid
            Dim rowCounter As New Hashtable
            Dim FillCount As Integer

            For Each dr As DataRow In dtPathAvailability.Rows

                ' A status seen for the first time adds a column, and rows created earlier hold
                ' DBNull in it.
                col = Me.AddColumnIfMissing(dtPathAvailabilityNew, dr(m_schFill.Fn(BaseFillPercentage.Fields.Status)).ToString)

                regionID = DirectCast(Me.GetDataIfColumnExists(dr, m_schFill.Fn(BaseFillPercentage.Fields.ConnectionGUID)), Guid)

                If pathIDColumnName <> String.Empty Then
                    pathRegionKey = GuidHelper.ObjectToGuid(Me.GetDataIfColumnExists(dr, pathIDColumnName))
                End If

                ' Concatenating both GUID strings makes a separate row for each terminal and
                ' connection pair.
                strMasterRegionID = pathRegionKey.ToString() & regionID.ToString()

                If rowCounter.Contains(strMasterRegionID) Then
                    row = DirectCast(rowCounter(strMasterRegionID), DataRow)

                Else
                    row = dtPathAvailabilityNew.NewRow
                    rowCounter.Add(strMasterRegionID, row)
                End If

                FillCount = CInt(dr(m_schFill.Fn(BaseFillPercentage.Fields.Total_Paths_In_Group)))

                ' DBNull means this key has no count for this status yet.
                If row(col) IsNot System.DBNull.Value Then
                    FillCount += CType(row(col), Integer)
                End If

                row(col) = FillCount
                ' A new row stays Detached until this first add, which keeps each key to exactly
                ' one row.
                If row.RowState = DataRowState.Detached Then
                    dtPathAvailabilityNew.Rows.Add(row)

                End If


            Next


            Me.chartPathStatus.Override.ChartComponent.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            'Binding PathAvailability
            Me.chartPathStatus.DataSource = dtPathAvailabilityNew
            Me.chartPathStatus.DataBind()

            Return True

        Catch ex As Exception
            ' Any failure during the pivot or binding is shown to the user, and execution falls
            ' through to Return False.
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing for an absent column, which tolerates fields that only some schema types
    ''' include.
    ''' </summary>
    Private Function GetDataIfColumnExists(ByVal dr As DataRow, ByVal columnName As String) As Object

        If dr.Table.Columns.Contains(columnName) Then
            Return (dr(columnName))
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Reuses an existing column, so repeated status values share one Integer column.
    ''' </summary>
    Private Function AddColumnIfMissing(ByVal dt As DataTable, ByVal columnName As String) As DataColumn

        If dt.Columns.Contains(columnName) Then
            Return (dt.Columns(columnName))
        Else
            Dim dc As DataColumn
            dc = dt.Columns.Add(columnName, GetType(Integer))

            Return dc
        End If

    End Function

    ''' <summary>
    ''' The form is read-only, so there is never anything to save.
    ''' </summary>
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        ' Nothing to do here
        Return True
    End Function

#End Region


#End Region

    ''' <summary>
    ''' Replaces the chart's message for empty or unusable data with a centred fixed-size label.
    ''' </summary>
    Private Sub chartPathStatus_InvalidDataReceived(ByVal sender As Object, ByVal e As Infragistics.UltraChart.Shared.Events.ChartDataInvalidEventArgs) Handles chartPathStatus.InvalidDataReceived
        e.Text = "No data available"
        e.LabelStyle.FontSizeBestFit = False
        e.LabelStyle.Font = Displays.ApplyStandardFont(10.0F, Drawing.FontStyle.Regular)
        e.LabelStyle.HorizontalAlign = Drawing.StringAlignment.Center
        e.LabelStyle.VerticalAlign = Drawing.StringAlignment.Center
    End Sub

    ''' <summary>
    ''' Places all objects to be exported into the specified exportable object list
    ''' </summary>
    ''' <param name="lstExport">The list to which the exportable objects are added</param>
    ''' <remarks>Should be overriden in each form to add the appropriate grid, chart or tab control to the list</remarks>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        ' The base objects are added first, then the grid and the chart, both titled with the list
        ' caption.
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New Export.ExportableObject(Me.gridFrameList, Me.m_listController.ListSettings.Caption))
        lstExport.Add(New Export.ExportableObject(Me.chartPathStatus, Me.m_listController.ListSettings.Caption))
    End Sub
End Class
