Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' A grid of switch features (SwitchFeaturesDetailed rows) with a check box per feature: the
''' features whose Selected column is checked are the chosen ones.
''' </summary>
Public Class FeatureSelector
    Inherits System.Windows.Forms.UserControl

    ''' <summary>The check box column added to the feature table.</summary>
    Public Const SelectedColumn As String = "Selected"

    Private WithEvents m_grid As UltraGrid
    Private m_gridTable As DataTable

    Public Sub New()
        m_grid = New UltraGrid With {.Dock = System.Windows.Forms.DockStyle.Fill}
        Controls.Add(m_grid)
    End Sub

    ''' <summary>The features shown, with their Selected column; Nothing until LoadFeatures.</summary>
    Public ReadOnly Property GridTable As DataTable
        Get
            Return m_gridTable
        End Get
    End Property

    ''' <summary>Shows the features of the table (a Selected column is added when it has none), unchecked.</summary>
    Public Sub LoadFeatures(ByVal features As DataTable)
        If Not features.Columns.Contains(SelectedColumn) Then
            features.Columns.Add(SelectedColumn, GetType(Boolean)).DefaultValue = False
            For Each row As DataRow In features.Rows
                row(SelectedColumn) = False
            Next
        End If
        m_gridTable = features
        m_grid.DataSource = features
        If m_grid.DisplayLayout.Bands.Count = 0 Then Return
        ' Only the check box can be changed; the feature's own columns are shown read-only.
        For Each col As UltraGridColumn In m_grid.DisplayLayout.Bands(0).Columns
            If col.Key = SelectedColumn Then
                col.CellActivation = Activation.AllowEdit
                col.Header.VisiblePosition = 0
            Else
                col.CellActivation = Activation.NoEdit
                col.Hidden = col.DataType Is GetType(Guid)
            End If
        Next
    End Sub

    ''' <summary>Checks or unchecks the feature with the given GUID (GUID column of the row).</summary>
    Public Sub SetSelected(ByVal featureGuid As Guid, ByVal selected As Boolean)
        If m_gridTable Is Nothing Then Return
        For Each row As DataRow In m_gridTable.Rows
            If row.RowState <> DataRowState.Deleted AndAlso Unique.Utilities.GuidHelper.ObjectToGuid(row("GUID")) = featureGuid Then
                row(SelectedColumn) = selected
            End If
        Next
    End Sub

    ''' <summary>The features checked now.</summary>
    Public Function SelectedRows() As List(Of DataRow)
        Dim rows As New List(Of DataRow)
        If m_gridTable Is Nothing Then Return rows
        m_grid.UpdateData()
        For Each row As DataRow In m_gridTable.Rows
            If row.RowState <> DataRowState.Deleted AndAlso TypeOf row(SelectedColumn) Is Boolean AndAlso CBool(row(SelectedColumn)) Then rows.Add(row)
        Next
        Return rows
    End Function

End Class
