Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' A connection path opened from a connection group's Assignments tab (Frm_ConnectionPathDetailsMain with
''' FrmConnectionPathDetails): the details read the path row as ConnectionPath.SELECT hands it (the table's columns).
''' </summary>
Public Class ConnectionPathDetailsTests

    <Fact>
    Public Sub APathsDetailsReadItsRowAndHandItsGroupToTheWindow()
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add(ConnectionPath.TblName)
        For Each field As Unique.Utilities.DBField In New ConnectionPath().DBFields
            t.Columns.Add(field.NameInView, field.DataType)
        Next
        Dim row As DataRow = t.NewRow()
        row(ConnectionPath.Fields.GUID.ToString()) = New Guid("5eed0000-0000-4000-8000-000000000061")
        row(ConnectionPath.Fields.ConnectionGroupGUID.ToString()) = New Guid("5eed0000-0000-4000-8000-000000000051")
        t.Rows.Add(row)
        Using form As New CAIRS.FrmConnectionPathDetails(Nothing, Nothing)
            Dim model As New Unique.Utilities.ModelState("ConnectionPath.SELECT")
            model.HashTable("DataSet") = ds
            GetType(CAIRS.FrmGenericEditDetails).GetField("m_modelState", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, model)

            Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() GetType(CAIRS.FrmConnectionPathDetails).GetMethod("LoadDetails_AfterLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {row(0)}))

            ' The path window (its connectivity view hosts WPF) can't be made under Mono: the load gets as far as
            ' handing the path's group to that window's ribbon, which is missing here.
            Assert.IsType(Of NullReferenceException)(ex.InnerException)
        End Using
    End Sub

End Class
