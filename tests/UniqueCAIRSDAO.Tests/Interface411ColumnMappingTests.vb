' Lists an empty template's mappings to get the table shape the handler returns, and adds one row
' to that table. Only the added rows go to the insert key. A second list must return that row
' under the template. Instances clear the cached privilege session key when they are built and
' disposed, so each test starts without a session.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The column mappings of a 411 template: the template's column map grid lists them and saves a
''' row added to it through the insert, whose display is the handler's InsertUpdate display.
''' </summary>
Public Class Interface411ColumnMappingTests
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

    ''' <summary>
    ''' Puts the template GUID, and the DataSet when one is given, into a fresh model state. It then
    ''' dispatches the key and returns the state so callers can read the handler's outputs.
    ''' </summary>
    Private Shared Function Run(actionKey As String, template As Guid, Optional ds As DataSet = Nothing) As ModelState
        Dim ms As New ModelState(actionKey)
        ms.HashTable("GUID") = template
        If ds IsNot Nothing Then ms.HashTable("DataSet") = ds
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    <Fact>
    Public Sub ARowAddedInTheGridIsInsertedUnderItsTemplate()
        Dim template As Guid = Guid.NewGuid, mapping As Guid = Guid.NewGuid
        Dim ds As DataSet = DirectCast(Run("Interface411ColumnMapping.LIST", template).HashTable("DataSet"), DataSet)
        Dim row As DataRow = ds.Tables(0).NewRow
        row("GUID") = mapping : row("Interface411GUID") = template : row("Sort_Index") = 1 : row("Table_Name") = "DirectoryList" : row("Field_Name") = "Number"
        ds.Tables(0).Rows.Add(row)

        ' GetChanges(Added) passes a DataSet holding only the new row; the handler's ReturnValue
        ' must convert to True.
        Assert.True(CBool(Run("Interface411ColumnMapping.INSERT", template, ds.GetChanges(DataRowState.Added)).HashTable("ReturnValue")))

        ' Single fails unless the insert stored exactly one row for this template.
        Dim listed As DataRow = DirectCast(Run("Interface411ColumnMapping.LIST", template).HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Single
        Assert.Equal(mapping, listed("GUID"))
        Assert.Equal("Number", listed("Field_Name"))
    End Sub
End Class
