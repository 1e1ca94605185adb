' Checks which grid column the rejected imported charges menu picks as a row's number when
' enhanced customer codes are on, once for each of its two views. For each view the test builds a
' one-row table from the view's schema and binds it to a grid. It then sets the menu's last loaded
' view by reflection, asks the private ResolveExtensionFieldName for a field name, and reads that
' cell back.
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' The rejected imported charges menu (FrmImportedRejectedCallChargesMenu) with enhanced customer codes: a row the user
''' edits is looked up as a cell phone by the number its view holds.
''' </summary>
<Collection("User settings")>
Public Class RejectedCallChargesMenuTests

    <Fact>
    Public Sub AnEditedRowIsLookedUpByItsNumber()
        Using db As New SignedInTestDatabase()
            ' This settings row turns on enhanced customer codes for the menu.
            db.Execute(db.ConnectionString, "INSERT INTO SystemSettings (GUID, Setting_Name, Setting_Value) VALUES (NEWID(), 'Use Enhanced Customer Codes', 'True')")
            Using menu As New CAIRS.FrmImportedRejectedCallChargesMenu(New CAIRS.NewCAIRSMenuFormEventArgs()), host As New Windows.Forms.Form, grid As New UltraGrid
                host.Controls.Add(grid)
                For Each view In {("Unbilled Rejected Imported Charges", DirectCast(New View.DynamicEnhancedUnbilledVendorRejectedCallCharges, Unique.Utilities.IClsDataDefinition)),
                                  ("Billed Rejected Imported Charges", DirectCast(New View.DynamicEnhancedBilledVendorCallChargeRejected, Unique.Utilities.IClsDataDefinition))}
                    ' The view's rows as the list shows them.
                    Dim table As DataTable = Utility.GetDataTableFromSchema(view.Item2)
                    Dim row As DataRow = table.NewRow()
                    ' Only Directory_Number is filled; the row's other columns stay null.
                    row("Directory_Number") = "5550100"
                    table.Rows.Add(row)
                    grid.DataSource = table
                    ' The view's display name goes into m_lastViewLoaded, the state the resolver
                    ' is called against.
                    GetType(CAIRS.CAIRSMenuListForm).GetField("m_lastViewLoaded", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(menu, view.Item1)

                    Dim field = CStr(GetType(CAIRS.FrmImportedRejectedCallChargesMenu).GetMethod("ResolveExtensionFieldName", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(menu, Nothing))

                    ' This passes only if the resolved name is a column of this view and that cell
                    ' holds the number set above.
                    Assert.Equal("5550100", Convert.ToString(grid.Rows(0).Cells(field).Value))
                Next
            End Using
        End Using
    End Sub

End Class
