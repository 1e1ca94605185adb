Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>A switch sync project's Association view (Frm_SwitchSyncProjectAssociationDetails) given the project's saved associations.</summary>
Public Class SwitchSyncProjectAssociationTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    <Fact>
    Public Sub ASavedAssociationShowsItsValueInItsField()
        ' The new port record that the view shows (PortDetail.INSERT.BEGIN), in its model and record editor.
        Dim record As New DataSet
        Dim port As DataTable = record.Tables.Add("PortDetail")
        port.Columns.Add("GUID", GetType(Guid))
        port.Columns.Add("Card_Type", GetType(Byte))
        port.Rows.Add(Guid.NewGuid, DBNull.Value)
        ' The project's associations as SwitchSyncFieldAssociation.SELECT returns them (the table's fields), which the
        ' view loads and Import Settings hands it.
        Dim schema As New SwitchSyncFieldAssociation
        Dim saved As New DataTable(schema.TableName)
        For Each f As Unique.Utilities.DBField In schema.DBFields
            saved.Columns.Add(f.PermName, If(f.PermName.EndsWith("GUID"), GetType(Guid), GetType(String)))
        Next
        saved.Rows.Add(Guid.NewGuid, Guid.NewGuid, "Card_Type", "PortDetail", DBNull.Value, "18")

        Using view As New CAIRS.Frm_SwitchSyncProjectAssociationDetails("PortDetail.INSERT.BEGIN", Nothing, 1, 0)
            Dim loaded As New Unique.Utilities.ModelState("PortDetail.INSERT.BEGIN")
            loaded.HashTable("DataSet") = record
            GetType(CAIRS.FrmGenericEditDetails).GetProperty("ModelState", Any).SetValue(view, loaded)
            DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", Any).GetValue(view), CAIRS.AddModifyDisplayControl).Initialize(record, 0, False)

            view.SavedAssocations = saved

            Assert.Equal(CByte(18), view("Card_Type", False))
        End Using
    End Sub

End Class
