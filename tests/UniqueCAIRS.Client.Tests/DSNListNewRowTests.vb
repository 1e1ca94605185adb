Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema

''' <summary>The DSN menu's "Edit DSN Directory List" window (FrmDSNListMain): a row added in its grid.</summary>
Public Class DSNListNewRowTests

    ''' <summary>OperatorDSN.LIST.Editable as the server answers it in the tree's batch: the listing's columns, no rows.</summary>
    Private Shared Sub Load(ByVal batch As Unique.Utilities.ModelState)
        Dim model As Unique.Utilities.ModelState = batch.ModelList.Single(Function(m) m.ActionKey = Unique.CAIRS.Common.Actions.OperatorDSN.ListEditable)
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add(OperatorDSN.TblName)
        For Each fld As Unique.Utilities.DBField In New OperatorDSN().DBFields
            t.Columns.Add(fld.PermName, fld.DataType)
        Next
        model.HashTable("DataSet") = ds
    End Sub

    <Fact>
    Public Sub ARowAddedInTheListGetsTheListingsRequiredBooleansAndItsCountryStaysEmpty()
        Using list As New CAIRS.FrmDSNListMain(Nothing), f As New Form, grid As New UltraGrid
            f.Controls.Add(grid)
            f.Show()
            Dim tree As New UniqueGridTreeController(grid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(Unique.CAIRS.Common.Actions.OperatorDSN.ListEditable, Nothing, Nothing, Nothing, Nothing, Nothing), AddressOf Load)
            ' The tree as the list's details form hands it to the window when it creates it.
            GetType(CAIRS.FrmDSNListMain).GetMethod("m_frmListDetails_TreeControllerCreated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {tree})
            Assert.True(tree.LoadData())

            grid.DisplayLayout.Bands(0).AddNew()

            Dim row As DataRow = tree.PrimaryBand.PendingAddRow.RelatedDataRow
            Assert.Equal(False, row(OperatorDSN.Fields.Is_4_Wire.ToString))
            Assert.Equal(False, row(OperatorDSN.Fields.Protected_Record.ToString))
            Assert.Equal(True, row(OperatorDSN.Fields.Publish_Listing.ToString))
            Assert.Equal(DBNull.Value, row(OperatorDSN.Fields.CountryGUID.ToString))
        End Using
    End Sub

End Class
