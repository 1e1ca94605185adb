' Runs the DSN record window's new-record default step without a server. Reflection creates the
' window's details form and gives it an insert model state. Its display control is loaded with one
' listing row that has only a GUID set. The window's private default step then runs, and the test
' reads two field values back from the control.
Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>The DSN Directory's record window: the default it gives a new listing.</summary>
Public Class DSNNewRecordDefaultTests

    <Fact>
    Public Sub ANewListingIsPublished()
        Using frm As New CAIRS.FrmDSNMain(Nothing, 0, Nothing)
            ' The new record as the window holds it after an INSERT.BEGIN: the listing's row with its fields empty.
            Dim details = DirectCast(GetType(CAIRS.FrmGenericEditMain).GetMethod("EnsureDetailsForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing), CAIRS.FrmGenericEditDetails)
            ' ModelState is a non-public property of the details form, so reflection sets it to
            ' the OperatorDSN insert-begin action.
            GetType(CAIRS.FrmGenericEditDetails).GetProperty("ModelState", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(details, New Unique.Utilities.ModelState(Unique.CAIRS.Common.Actions.OperatorDSN.InsertBegin))
            Dim amc = DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(details), CAIRS.AddModifyDisplayControl)
            Dim ds As New DataSet
            Dim t As DataTable = ds.Tables.Add(OperatorDSN.TblName)
            ' The columns come from the OperatorDSN schema's DBFields, by PermName and data type,
            ' so a new row holds DBNull in every field.
            For Each fld As Unique.Utilities.DBField In New OperatorDSN().DBFields
                t.Columns.Add(fld.PermName, fld.DataType)
            Next
            t.Rows.Add(t.NewRow())
            t.Rows(0)(OperatorDSN.Fields.GUID.ToString) = Guid.NewGuid()
            ' Initialize binds row 0 of the data set, the one row added above.
            amc.Initialize(ds, 0, False)

            ' The default step is private to FrmDSNMain, so it is invoked by reflection once the
            ' details hold the row.
            GetType(CAIRS.FrmDSNMain).GetMethod("ShowForm_SetOtherDefaultFieldValues", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)

            Assert.Equal(True, amc.CurrentFieldValue(OperatorDSN.Fields.Publish_Listing.ToString))
            ' CountryGUID is still DBNull after the defaults run.
            Assert.Equal(DBNull.Value, amc.CurrentFieldValue(OperatorDSN.Fields.CountryGUID.ToString))
        End Using
    End Sub

End Class
