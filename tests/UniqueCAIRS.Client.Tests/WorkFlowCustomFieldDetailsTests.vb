' Checks that opening a text-type work flow custom field hides the values grid. The record is put
' straight into the details form's editor, which is found by reflection, and the grid is confirmed
' visible first. Then the non-public LoadDetails_AfterLoad is invoked with the field's GUID.
Imports System.Reflection
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Schema

''' <summary>A work flow custom field opened from the Custom Fields menu (frm_CustomFields: FrmCustomFieldMain with FrmCustomFieldDetails).</summary>
Public Class WorkFlowCustomFieldDetailsTests

    <Fact>
    Public Sub ATextFieldOpensWithItsTypeAndNoValuesGrid()
        ' The record as WorkFlowCustomField.SELECT hands it to the details' editor: the table's columns, a text field.
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add(WorkFlowCustomField.TblName)
        t.Columns.Add("GUID", GetType(Guid))
        t.Columns.Add("Group_Name", GetType(String))
        t.Columns.Add("Field_Name", GetType(String))
        t.Columns.Add("Field_Type", GetType(Byte))
        Dim fieldGuid As Guid = Guid.NewGuid
        t.Rows.Add(fieldGuid, "Port", "Port label", WorkFlowCustomField.Type.Text)
        Using form As New CAIRS.FrmCustomFieldDetails(Nothing)
            form.Show()
            Dim amc = DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), CAIRS.AddModifyDisplayControl)
            amc.Initialize(ds, 0, False)
            Dim valuesGrid As Control = form.Controls.Find("GridControl1", True).Single()
            ' Asserting visibility before the load shows that the later hidden state comes from
            ' LoadDetails_AfterLoad and not from the form's initial layout.
            Assert.True(valuesGrid.Visible)

            Dim loaded = GetType(CAIRS.FrmCustomFieldDetails).GetMethod("LoadDetails_AfterLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {fieldGuid})

            Assert.True(CBool(loaded))
            Assert.False(valuesGrid.Visible)
            ' Field_Type is a Byte column, so the enum is converted with CByte for Assert.Equal to
            ' compare values of the same type.
            Assert.Equal(CByte(WorkFlowCustomField.Type.Text), amc.CurrentFieldValue("Field_Type"))
        End Using
    End Sub

End Class
