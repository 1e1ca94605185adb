' Grid editor for the training links XML file. LoadList reads the file into a DataSet, locks the
' Help_Key column and binds the grid and its search bar. DoSave first commits and checks every row
' through DoValidateGrid, then writes the grid's table back to the XML file. ReloadData and
' LoadData both reread the file, which discards unsaved edits.
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.InMemory
Imports Unique.CAIRS.Core.Business

Public Class Frm_TrainingLinksGlobalManagementDetails
    Inherits FrmGenericListDetails

    Public Sub New(ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        MyBase.New(p_actionSet, True, True)
        InitializeComponent()
    End Sub

    Public Overrides Function LoadList() As Boolean
        Dim ds As DataSet = TrainingLinksUtility.GetDataSetFromXML
        Dim emptyDS As New TrainingLinks
        ' Help_Key is made read-only so existing keys cannot be changed from this grid.
        Display.Properties.ColumnReadOnly(ds.Tables(0).Columns(emptyDS.Fn(TrainingLinks.Fields.Help_Key, False))) = True
        Return LoadList(ds)
    End Function

    ''' <summary>
    ''' The search GUID is ignored, because the whole file is always loaded.
    ''' </summary>
    Public Overrides Function LoadData(ByVal searchGuid As System.Guid) As Boolean
        Return LoadList()
    End Function

    Public Overrides Function LoadList(ByVal ds As System.Data.DataSet) As Boolean
        Try
            ' The base class receives the DataSet before the grid and the search control are bound
            ' to it.
            MyBase.LoadList(ds)

            With Me.GridControl1
                .InitControl(ds, True, 0, True)
            End With

            With Me.GridSearchControl1
                .BannerLabelText = "Training Links Global Management"
                .InitControl(Me.GridControl1, "", True, False)
            End With

            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

        Return False
    End Function

    Protected Overrides Function DoSave() As Boolean
        Try
            If Not DoValidateGrid() Then
                Return False
            End If

            ' Only the grid's primary table is saved; the dropdown table that is loaded with it is
            ' not written to the file.
            TrainingLinksUtility.SaveDataTableToXML(Me.GridControl1.GridPrimaryDataTable)
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Stops at the first problem it finds and reports it, giving up on the remaining rows. Shown
    ''' row numbers are 1-based, so the row at Index 0 is reported as "row 1".
    ''' </summary>
    Private Function DoValidateGrid() As Boolean

        Dim dummyInMemory As New Common.Schema.InMemory.TrainingLinks
        Dim urlColName As String = dummyInMemory.Fn(Common.Schema.InMemory.TrainingLinks.Fields.URL, False)

        With Me.GridControl1.UltraGrid
            ''Make sure all rows are committed
            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In .Rows
                Try
                    ' Commits any pending cell edit to the underlying DataRow, so the checks and
                    ' the later save see the current values.
                    row.Update()
                Catch ex As Exception
                    DisplayMessage.ShowErrorForm(Me.ParentForm, New Exception("Unable to commit row " & CStr(row.Index + 1), ex), ExceptionMessageBoxSymbol.Error, "")
                    Return False
                End Try

                'Validate that the user has entered a value in each non-nullable cell
                For Each cell As Infragistics.Win.UltraWinGrid.UltraGridCell In row.Cells
                    ' A column that disallows DBNull is treated as empty when it holds either
                    ' DBNull or an empty string.
                    If Not Me.GridControl1.GridPrimaryDataTable.Columns(cell.Column.Key).AllowDBNull AndAlso
                       (cell.Value Is DBNull.Value OrElse cell.Value.ToString = [String].Empty) Then
                        'Cell empty
                        DisplayMessage.ShowMessage(Me, [String].Format("Enter a value for the column '{0}' in row {1}.", cell.Column.Key, row.Index + 1),
                                                   "Required field empty", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
                        Return False
                    End If
                Next

                ' The URL is checked only after all required cells in the row have passed.
                If Not TrainingLinksUtility.IsValidURL(row.Cells(urlColName).Value.ToString, Me, True, "The URL needs to be in http://domainname/link format, in row " & CStr(row.Index + 1)) Then
                    Return False
                End If
            Next
        End With

        Return True
    End Function


    Public Overrides Function ReloadData() As Boolean
        Return Me.LoadList()
    End Function

End Class
