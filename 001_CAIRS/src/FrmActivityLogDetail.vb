' Shows the detail data behind a user activity log entry in a multi-band grid. The DataSet is read
' from a nested model-state hash table. Its tables are then linked with DataRelations built from
' column metadata. Only after that is it bound to the grid and search control, so that related
' tables appear as child bands. Display properties are then applied to each child band, and the
' base load runs last.
Imports Unique.CAIRS.Common.Display.Properties
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities

Public Class FrmActivityLogDetail

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.UserActivityLog(), Nothing, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.amcDetails = Me.amcSubFormDerived

    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        Dim detailsDataSet As DataSet = Nothing

        ' The DataSet is nested two levels deep. If the "Modelstate" key or the inner "DataSet"
        ' key is missing, detailsDataSet stays Nothing and the grid shows "(no data loaded)".
        If Me.m_modelState.HashTable.Contains("Modelstate") Then
            Dim modelState As ModelState = CType(Me.m_modelState.HashTable("Modelstate"), ModelState)
            If (modelState.HashTable.Contains("DataSet")) Then
                detailsDataSet = CType(modelState.HashTable("DataSet"), DataSet)
            End If
        End If

        ' Relations must exist before InitControl binds the DataSet, or the grid creates no child
        ' bands.
        CheckForAndAddRelationships(detailsDataSet)

        Me.GridSearchControl1.BannerImage = My.Resources.Images.History_24
        Me.GridSearchControl1.BannerLabelText = "Activity Log Details"

        If (Not detailsDataSet Is Nothing AndAlso detailsDataSet.Tables.Count > 0) Then
            Me.GridControl1.UltraGrid.Text = String.Empty

            'Assume get first table 
            GridControl1.InitControl(detailsDataSet, False, 0, True)
            Me.GridSearchControl1.InitControl(Me.GridControl1, "", True, False)
        Else
            Me.GridSearchControl1.InitControl(Nothing, "", False, True)
            Me.GridControl1.UltraGrid.ResetDisplayLayout()
            Me.GridControl1.ClearGridContents("(no data loaded)", True)
        End If

        Me.GridControl1.UltraGrid.DisplayLayout.ViewStyle = ViewStyle.MultiBand

        Dim display As New Displays
        For Each band As UltraGridBand In Me.GridControl1.UltraGrid.DisplayLayout.Bands
            If band.ParentBand IsNot Nothing Then
                If Not band.Key.Contains(".") Then Continue For

                ' Each child band key is the relation name "Table.Column" given in
                ' CheckForAndAddRelationships, so the text before the dot is the child table. For
                ' example, "Detail.LogId" gives "Detail".
                Dim tableName As String = band.Key.Split("."c)(0)
                If detailsDataSet.Tables.Contains(tableName) Then
                    display.SetExtendedProperties(detailsDataSet, band, Me.GridControl1.UltraGrid, False, detailsDataSet.Tables.IndexOf(tableName), False, Nothing)
                End If
            End If
        Next

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Each column's metadata may list pipe-separated "Table.Column" targets. Every target that
    ''' exists in the DataSet becomes a relation from this column (parent) to that child column,
    ''' named by the target text. A child column already used as a target is skipped, so only its
    ''' first parent is linked.
    ''' </summary>
    Private Sub CheckForAndAddRelationships(ByVal detailsDataSet As DataSet)
        If detailsDataSet Is Nothing Then Return
        Dim relationshipAdded As ArrayList = New ArrayList

        For Each table As DataTable In detailsDataSet.Tables
            For Each column As DataColumn In table.Columns
                Dim relationship As String = ColumnChildRelationship(column)
                If relationship Is Nothing OrElse relationship = String.Empty Then Continue For

                ' After the split, the empty trailing piece is discarded at the next check.
                If Not relationship.Contains("|") Then relationship &= "|" 'Will ensure a nice final split

                For Each splitRelationship In relationship.Split("|"c)
                    If splitRelationship Is Nothing OrElse splitRelationship = String.Empty Then Continue For

                    If (splitRelationship.Contains(".")) Then
                        ' Only the first two dot parts are used. For example, "A.B.C" links table
                        ' A, column B.
                        Dim childTableName As String = splitRelationship.Split("."c)(0)
                        Dim childColumnName As String = splitRelationship.Split("."c)(1)
                        If detailsDataSet.Tables.Contains(childTableName) AndAlso detailsDataSet.Tables(childTableName).Columns.Contains(childColumnName) Then
                            If Not relationshipAdded.Contains(childTableName & "." & childColumnName) Then
                                detailsDataSet.Relations.Add(splitRelationship, New DataColumn() {column}, New DataColumn() {detailsDataSet.Tables(childTableName).Columns(childColumnName)})
                                relationshipAdded.Add(childTableName & "." & childColumnName)
                            End If
                        End If
                    End If
                Next
            Next
        Next
    End Sub


End Class
