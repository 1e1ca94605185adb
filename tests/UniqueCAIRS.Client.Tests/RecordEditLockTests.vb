Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms

''' <summary>
''' Record windows' edit locks: a details form cancels the activation of a field's cell that may not be changed
''' (its handler of the record editor's GridBeforeCellActivate, raised as the editor's grid activates a cell).
''' </summary>
Public Class RecordEditLockTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' The details form, made around its InitializeComponent, which builds a WPF host that Mono can't load: its base
    ''' constructor, then the controls of InitializeComponent that its rule reads, set as InitializeComponent sets them.
    ''' </summary>
    Private Shared Function DetailsForm(Of T As CAIRS.FrmGenericEditDetails)(actions As Unique.CoreBase.ActionBase.IActionBasic, controls As Dictionary(Of String, Control)) As T
        Dim form = DirectCast(FormatterServices.GetUninitializedObject(GetType(T)), T)
        GetType(CAIRS.FrmGenericEditDetails).GetConstructor({GetType(Unique.CAIRS.Common.ActionSetBase), GetType(CAIRS.FrmGenericEditDetails.DeleteRecordDelegate), GetType(Boolean)}).
            Invoke(form, {New Unique.CAIRS.Common.ActionSetBase(actions), Nothing, False})
        For Each c In controls
            GetType(T).GetProperty(c.Key, Flags).SetValue(form, c.Value)
        Next
        Return form
    End Function

    ''' <summary>The user clicks the field's cell: True when it became the active cell.</summary>
    Private Shared Function Activates(amc As CAIRS.AddModifyDisplayControl, field As String) As Boolean
        Dim view As DataGridView = amc.TheGrid.Controls.OfType(Of DataGridView).Single
        view.Focus()
        view.CurrentCell = view.Rows(0).Cells.Cast(Of DataGridViewCell).Single(Function(c) c.OwningColumn.DataPropertyName = field)
        Application.DoEvents()
        Return amc.TheGrid.ActiveCell IsNot Nothing AndAlso amc.TheGrid.ActiveCell.Column.Key = field
    End Function

    ''' <summary>FrmBuildingTerminalDetails: a building's site can't be changed while the building has terminals.</summary>
    <Fact>
    Public Sub ABuildingsSiteIsLockedWhileItHasTerminals()
        Dim building As New DataSet
        Dim t As DataTable = building.Tables.Add("Building")
        t.Columns.Add("GUID", GetType(Guid))
        t.Columns.Add("Building_Name", GetType(String))
        t.Columns.Add("SiteGUID", GetType(Guid))
        t.Rows.Add(Guid.NewGuid, "Bldg 100", Guid.NewGuid)
        building.AcceptChanges()
        Dim terminals As New DataTable("Terminal")
        terminals.Columns.Add("Terminal_Name", GetType(String))
        terminals.Rows.Add("T-1")
        Using host As New Form, terminalGrid As New CAIRS.GridControl,
              amc As New CAIRS.AddModifyDisplayControl With {.Dock = DockStyle.Fill, .LstLimitFieldVisibility = New List(Of String) From {"Building_Name", "SiteGUID"}}
            host.Controls.Add(amc)
            amc.Initialize(building, 0, False)
            terminalGrid.UltraGrid.DataSource = terminals
            Using details = DetailsForm(Of CAIRS.FrmBuildingTerminalDetails)(New Unique.CAIRS.Common.Actions.Building, New Dictionary(Of String, Control) From {{"GridControl1", terminalGrid}, {"amcSubFormDerived", amc}})
                host.Show()
                Assert.False(Activates(amc, "SiteGUID"))
                Assert.True(Activates(amc, "Building_Name"))

                terminals.Rows.Clear()
                Assert.True(Activates(amc, "SiteGUID"))
            End Using
        End Using
    End Sub

End Class
