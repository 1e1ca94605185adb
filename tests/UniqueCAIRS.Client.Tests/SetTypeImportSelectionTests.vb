' Checks that GetNewDataSetForImport keeps only the set types ticked in the Select column, along
' with the child rows that lead back to them. The file holds Analog, which is ticked, and Digital,
' which is not. A switch-type link, a virtual button and a feature hang only from Digital.
' Reflection installs the file as the form's data and binds the form's grid to it, and then the
' method is invoked. Privileges are swapped for an administrator while the form lives and are
' restored in Finally.
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The set type import (FrmImportCoreData) takes only the ticked set types and the rows that hang
''' from them.
''' </summary>
<Collection("WinForms")>
Public Class SetTypeImportSelectionTests

    ''' <summary>
    ''' Adds a table whose named columns are all strings, so the GUIDs here are compared as text.
    ''' The table is returned so callers can add rows or more columns.
    ''' </summary>
    Private Shared Function Table(ds As DataSet, name As String, ParamArray columns() As String) As DataTable
        Dim t As DataTable = ds.Tables.Add(name)
        For Each c In columns
            t.Columns.Add(c, GetType(String))
        Next
        Return t
    End Function

    <Fact>
    Public Sub ASetTypeWithoutSwitchTypesBringsNoOtherSetTypesButtons()
        Dim file As New DataSet
        Table(file, "ExpansionModule", "GUID")
        Dim setTypes As DataTable = Table(file, "SetType", "GUID", "Set_Type_Name")
        ' Select is the one Boolean column and holds each set type's tick; only Analog is True.
        setTypes.Columns.Add("Select", GetType(Boolean))
        setTypes.Rows.Add("11111111-1111-1111-1111-111111111111", "Analog", True)
        setTypes.Rows.Add("22222222-2222-2222-2222-222222222222", "Digital", False)
        Table(file, "SetTypeImage", "GUID", "SetTypeGUID")
        Table(file, "SetTypeButton", "GUID", "SetTypeGUID")
        ' The chain runs from link 333… to Digital, then virtual button 444… to that link, then
        ' feature 555… to that button. None of it reaches Analog, so all of it should be left out.
        Table(file, "SetTypeBySwitchType", "GUID", "SetTypeGUID").Rows.Add("33333333-3333-3333-3333-333333333333", "22222222-2222-2222-2222-222222222222")
        Table(file, "SetTypeVirtualButton", "GUID", "SetTypeBySwitchTypeGUID").Rows.Add("44444444-4444-4444-4444-444444444444", "33333333-3333-3333-3333-333333333333")
        Table(file, "SetTypeVirtualButtonFeature", "GUID", "VirtualButtonGUID").Rows.Add("55555555-5555-5555-5555-555555555555", "44444444-4444-4444-4444-444444444444")

        Dim signedIn = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges
        ' The form is created under this administrator set; the privileges saved just before go
        ' back in Finally, so later tests see them unchanged.
        Unique.Framework.SystemSetting.Data.ApplicationData.Privileges = New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid(), .IsSystemAdministrator = True}}
        Try
            Using frm As New CAIRS.FrmImportCoreData(New CAIRS.NewCAIRSMenuFormEventArgs())
                frm.Show()
                Application.DoEvents()
                Dim formType As Type = GetType(CAIRS.FrmImportCoreData)
                ' The form's data is replaced after Show so the import reads the test's file. The
                ' grid is bound to the same DataSet, so the ticks and the rows agree.
                formType.GetField("m_deviceDs", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, file)
                Dim grid = DirectCast(formType.GetProperty("uGrid", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), Infragistics.Win.UltraWinGrid.UltraGrid)
                grid.DataSource = file
                grid.DataMember = "SetType"
                ' Pending window messages are processed after the rebinding and before the import
                ' is built.
                Application.DoEvents()

                ' The method takes no parameters, so Invoke gets Nothing.
                Dim import = DirectCast(formType.GetMethod("GetNewDataSetForImport", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing), DataSet)

                Assert.Equal({"Analog"}, import.Tables("SetType").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Set_Type_Name"))).ToArray())
                ' These tables held rows only under Digital; Analog has no switch-type link, so
                ' zero rows are expected here and in the feature table.
                Assert.Equal(0, import.Tables("SetTypeVirtualButton").Rows.Count)
                Assert.Equal(0, import.Tables("SetTypeVirtualButtonFeature").Rows.Count)
            End Using
        Finally
            Unique.Framework.SystemSetting.Data.ApplicationData.Privileges = signedIn
        End Try
    End Sub

End Class
