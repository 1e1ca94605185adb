Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>A switch sync project's Association view (Frm_SwitchSyncProjectAssociationDetails) given the project's saved associations.</summary>
<Collection("User settings")>
Public Class SwitchSyncProjectAssociationTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' The view on the new port record that it shows (PortDetail.INSERT.BEGIN), given the project's associations as
    ''' SwitchSyncFieldAssociation.SELECT returns them (the table's fields; Card_Type is 18), as the view loads them and
    ''' Import Settings hands them.
    ''' </summary>
    Private Shared Function ViewWithCardType18() As CAIRS.Frm_SwitchSyncProjectAssociationDetails
        Dim record As New DataSet
        Dim port As DataTable = record.Tables.Add("PortDetail")
        port.Columns.Add("GUID", GetType(Guid))
        port.Columns.Add("Card_Type", GetType(Byte))
        port.Rows.Add(Guid.NewGuid, DBNull.Value)
        Dim schema As New SwitchSyncFieldAssociation
        Dim saved As New DataTable(schema.TableName)
        For Each f As Unique.Utilities.DBField In schema.DBFields
            saved.Columns.Add(f.PermName, If(f.PermName.EndsWith("GUID"), GetType(Guid), GetType(String)))
        Next
        saved.Rows.Add(Guid.NewGuid, Guid.NewGuid, "Card_Type", "PortDetail", DBNull.Value, "18")
        saved.AcceptChanges()

        Dim view As New CAIRS.Frm_SwitchSyncProjectAssociationDetails("PortDetail.INSERT.BEGIN", Nothing, 1, 0)
        Dim loaded As New Unique.Utilities.ModelState("PortDetail.INSERT.BEGIN")
        loaded.HashTable("DataSet") = record
        GetType(CAIRS.FrmGenericEditDetails).GetProperty("ModelState", Any).SetValue(view, loaded)
        DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", Any).GetValue(view), CAIRS.AddModifyDisplayControl).Initialize(record, 0, False)
        view.SavedAssocations = saved
        Return view
    End Function

    <Fact>
    Public Sub ASavedAssociationShowsItsValueInItsField()
        Using view = ViewWithCardType18()
            Assert.Equal(CByte(18), view("Card_Type", False))
        End Using
    End Sub

    ''' <summary>A saved association changed and saved again: the save replaces the project's rows with the view's.</summary>
    <Fact>
    Public Sub AChangedSavedAssociationIsSavedAgain()
        Using db As New SignedInTestDatabase("SwitchSyncFieldAssociation"), view = ViewWithCardType18()
            view("Card_Type") = CByte(20)

            Assert.True(view.SaveData())

            ' The view has no project window here: its rows are the empty project's.
            Dim ms As New Unique.Utilities.ModelState(Unique.CAIRS.Common.Actions.SwitchSyncFieldAssociation.Select)
            ms.HashTable("GUID") = Guid.Empty
            Assert.True(CAIRS.WinController.TransferControl(ms, Nothing, False))
            Dim row As DataRow = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Select("InternalColumnName = 'Card_Type'").Single
            Assert.Equal("20", row(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString))
        End Using
    End Sub

End Class
