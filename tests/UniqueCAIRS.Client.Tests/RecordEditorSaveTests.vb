Imports System.Reflection
Imports System.Windows.Forms

''' <summary>A record window saved with Save goes on showing its record as it was opened: values by name, lists with their rows.</summary>
<Collection("User settings")>
Public Class RecordEditorSaveTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>The user clicks a field's cell: the list box of the list that drops down.</summary>
    Private Shared Function DropDown(amc As CAIRS.AddModifyDisplayControl, field As String) As ListBox
        Dim view As DataGridView = amc.TheGrid.GridView
        view.Focus()
        view.CurrentCell = Nothing
        view.CurrentCell = view.Rows(0).Cells(amc.TheGrid.DisplayLayout.Bands(0).Columns(field).GridColumn.Index)
        For edit As Integer = 0 To 1
            If edit = 1 Then view.BeginEdit(False)
            For i As Integer = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Next
        Next
        Dim open = DirectCast(GetType(Infragistics.Win.DropDownManager).GetField("open", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), System.Collections.IDictionary)
        Return open.Values.Cast(Of Object).Select(Function(e) e.GetType().GetField("Content").GetValue(e)).OfType(Of ListBox).Single
    End Function

    Private Shared Sub PressKey(list As ListBox, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Any).Invoke(list, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' A site opened in its window (Site.SELECT: its Parent Site list comes filled and marked preloaded); the user picks the
    ''' parent from the list and presses Save. The window stays on the site: the parent shows by name and its list drops down
    ''' its sites (the record editor showed the save's copy of the record: the key, and a list with no rows).
    ''' </summary>
    <Fact>
    Public Sub AfterSaveAPickedParentSiteShowsItsNameAndItsListKeepsItsRows()
        Dim signedIn = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges
        Using db As New SignedInTestDatabase("SiteLevel", "SecurityMonitor", "ResourceManagerMain", "CommandingOfficer", "UCE_CallPricingGroup")
            ' The save writes the site by its key, as the database creator (003) makes it.
            db.Execute(db.ConnectionString, "ALTER TABLE Site ADD PRIMARY KEY (GUID)")
            Dim site As Guid = Guid.NewGuid, parent As Guid = Guid.NewGuid
            For Each row In {(site, "Annex"), (parent, "Headquarters")}
                db.Execute(db.ConnectionString, "INSERT INTO Site (GUID, Site, Hide_Site_In_Portal, Unit_Value, Billing_Interval, Round_First_Period, Round_to_Next_Period, Site_Level) " &
                           "VALUES ('" & row.Item1.ToString & "', '" & row.Item2 & "', 0, 60, 0, 0, 0, 0)")
            Next
            Unique.Framework.SystemSetting.Data.ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid(), .IsSystemAdministrator = True}}
            Try
                Using window As New CAIRS.FrmSiteMain(Nothing)
                    Dim details = DirectCast(GetType(CAIRS.FrmGenericEditMain).GetMethod("EnsureDetailsForm", Any).Invoke(window, Nothing), CAIRS.FrmGenericEditDetails)
                    details.ForceLoadSync = True
                    Assert.True(window.ShowForm(site))
                    Dim amc = DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", Any).GetValue(details), CAIRS.AddModifyDisplayControl)

                    Dim list As ListBox = DropDown(amc, "ParentGUID")
                    Dim sites As String() = list.Items.Cast(Of String).ToArray
                    Dim headquarters As String = sites.Single(Function(s) s.StartsWith("Headquarters"))
                    list.SelectedIndex = list.Items.IndexOf(headquarters)
                    PressKey(list, Keys.Enter)
                    Assert.True(CBool(GetType(CAIRS.FrmGenericEditMain).GetMethod("SaveAll", Any).Invoke(window, New Object() {False})))

                    Assert.Equal(parent, amc.CurrentFieldValue("ParentGUID"))
                    Assert.Equal(headquarters, amc.GridCell("ParentGUID").Text)
                    list = DropDown(amc, "ParentGUID")
                    Assert.Equal(sites, list.Items.Cast(Of String))
                    Assert.Equal(2, sites.Length)
                    PressKey(list, Keys.Escape)
                End Using
            Finally
                Unique.Framework.SystemSetting.Data.ApplicationData.Privileges = signedIn
            End Try
        End Using
    End Sub

End Class
