Imports System.Reflection

''' <summary>The Field Customization menu's list of fields with their custom names (FrmFieldCustomizationMenu).</summary>
<Collection("User settings")>
Public Class FieldCustomizationMenuListTests

    ''' <summary>
    ''' A field renamed everywhere is stored with no table name (FieldCustomization.ListFields keys it "~~~" and the field);
    ''' the list shows it as a row with no table, which the menu's edit step answers with its notice.
    ''' </summary>
    <Fact>
    Public Sub AFieldRenamedEverywhereIsListedWithItsCustomName()
        Using db As New SignedInTestDatabase()
            db.Execute(db.ConnectionString, "INSERT INTO FieldCustomization (GUID, Table_Name, Original_Field_Name, Custom_Field_Name) VALUES ('" &
                       Guid.NewGuid.ToString & "', '', 'Building_Name', 'Facility Name')")
            Using frm As New CAIRS.FrmFieldCustomizationMenu(New CAIRS.NewCAIRSMenuFormEventArgs())
                GetType(CAIRS.FrmFieldCustomizationMenu).GetMethod("InitForm_DoInit_InitGrid", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {String.Empty})
                Dim grid As CAIRS.GridControl = GetType(CAIRS.CAIRSMenuListForm).GetProperty("grdPickList", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
                Dim rows = grid.GridDataset.Tables(0).Rows.Cast(Of DataRow).Where(Function(r) CStr(r("FieldName")) = "Building_Name" AndAlso r("CustomFieldName").ToString = "Facility Name").ToList()
                Assert.Single(rows.Where(Function(r) r("TableName").ToString = String.Empty))
            End Using
        End Using
    End Sub

End Class
