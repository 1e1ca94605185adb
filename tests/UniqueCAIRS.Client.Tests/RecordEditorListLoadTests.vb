Imports System.Reflection
Imports System.Windows.Forms

''' <summary>The record editor loads a reference list that its record leaves unfilled as the list drops down (DropDownList.LIST), as the list grids do.</summary>
<Collection("User settings")>
Public Class RecordEditorListLoadTests

    ''' <summary>
    ''' A new switch sync project as SwitchSyncProject.INSERT.BEGIN gives it: its Switch Name's list is left unfilled
    ''' (DropDown_SwitchGUID with no rows). The user enters the cell: the list drops down with the switches, and one is picked.
    ''' </summary>
    <Fact>
    Public Sub ANewProjectsSwitchListIsLoadedAsItDropsDown()
        Using db As New SignedInTestDatabase("Switch")
            Dim switch As Guid = Guid.NewGuid
            db.Execute(db.ConnectionString, "INSERT INTO Switch (GUID, Switch_Name) VALUES ('" & switch.ToString & "', 'Switch75')")
            Dim record As New DataSet
            Dim project As DataTable = record.Tables.Add("SwitchSyncProject")
            project.Columns.Add("GUID", GetType(Guid))
            project.Columns.Add("SwitchGUID", GetType(Guid)).Caption = "Switch Name"
            Dim switches As DataTable = record.Tables.Add("DropDown_SwitchGUID")
            switches.Columns.Add("ValueKEY", GetType(Guid))
            switches.Columns.Add("DataVALUE", GetType(String))
            Using f As New Form, amc As New CAIRS.AddModifyDisplayControl With {.Dock = DockStyle.Fill}
                f.Controls.Add(amc)
                amc.Initialize(record, 0, False)
                f.Show()

                ' The user enters the cell: its list drops down.
                Dim view As DataGridView = amc.TheGrid.GridView
                view.Focus()
                view.CurrentCell = view.Rows(0).Cells(amc.TheGrid.DisplayLayout.Bands(0).Columns("SwitchGUID").GridColumn.Index)
                Application.DoEvents()
                Dim open = DirectCast(GetType(Infragistics.Win.DropDownManager).GetField("open", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), System.Collections.IDictionary)
                Dim list As ListBox = open.Values.Cast(Of Object).Select(Function(e) e.GetType().GetField("Content").GetValue(e)).OfType(Of ListBox).Single
                Assert.Equal({"Switch75"}, list.Items.Cast(Of String))
                ' The user picks it and presses Enter.
                list.SelectedIndex = 0
                GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {New KeyEventArgs(Keys.Enter)})
                Assert.Equal(switch, amc.CurrentFieldValue("SwitchGUID"))
            End Using
        End Using
    End Sub

End Class
