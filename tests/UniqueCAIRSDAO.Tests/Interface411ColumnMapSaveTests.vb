' Saves a one-row column map for a new template, then saves a two-row map whose second row cannot
' be stored. It then lists the template's mappings to check that only the first save's row
' remains. Each instance clears the cached privilege session key when it is built and when it is
' disposed, so no session from another test reaches the handler. The grid goes inside a DataSet
' under the update key, with the template GUID beside it.
Imports WindowsServiceController

''' <summary>
''' Saving a 411 template's column map (Frm411TemplateColumnMapDetail.Save_ColumnMapping): the grid's
''' rows replace the saved mappings as one change.
''' </summary>
Public Class Interface411ColumnMapSaveTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Public Sub New(db As DaoTestDatabase)
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Template411_ColumnMapping")
    End Sub

    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    ''' <summary>Sends the grid's rows ({index, table, field}) as the screen does.</summary>
    Private Shared Function Save(template As Guid, ParamArray rows As Object()()) As Exception
        Dim grid As New DataTable("Interface_411_Custom_Table")
        grid.Columns.Add("Interface411GUID") : grid.Columns.Add("Sort_Index", GetType(Integer))
        grid.Columns.Add("Table_Name") : grid.Columns.Add("Field_Name") : grid.Columns.Add("Custom_Name")
        For Each r As Object() In rows
            ' Each row array is read as Sort_Index, Table_Name, Field_Name. Interface411GUID
            ' carries the template as text and Custom_Name is always empty.
            grid.Rows.Add(template.ToString, r(0), r(1), r(2), "")
        Next
        Dim ms As New Unique.Utilities.ModelState("Interface411ColumnMapping.UPDATE")
        ms.HashTable("GUID") = template
        ms.HashTable("DataSet") = New DataSet
        DirectCast(ms.HashTable("DataSet"), DataSet).Tables.Add(grid)
        ' Record.Exception returns Nothing when the dispatch succeeds and the thrown exception
        ' otherwise, so the test asserts on success or failure without a Try block.
        Return Record.Exception(Sub() WinServiceController.TransferControl(ms, True, False))
    End Function

    <Fact>
    Public Sub AFailedRowKeepsTheSavedMappings()
        Dim template As Guid = Guid.NewGuid
        Assert.Null(Save(template, {1, "DirectoryList", "Number"}))

        ' The index column holds a byte: the second row's insert fails.
        Assert.NotNull(Save(template, {2, "Building", "Building_Name"}, {300, "Building", "Building_Number"}))

        Dim list As New Unique.Utilities.ModelState("Interface411ColumnMapping.LIST")
        list.HashTable("GUID") = template
        WinServiceController.TransferControl(list, True, False)
        ' Single throws unless exactly one row is listed; the next line then checks that it is the
        ' first save's row.
        Dim saved As DataRow = DirectCast(list.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Single
        Assert.Equal("Number", saved("Field_Name"))
    End Sub
End Class
