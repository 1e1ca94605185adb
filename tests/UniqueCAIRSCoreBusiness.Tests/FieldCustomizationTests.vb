' Builds field-update commands from a FieldCustomization helper wrapped around an empty table in a
' new DataSet, then checks the model state each one carries: the action key, the field name, the
' DataSet instance and, for the everywhere variant, the rename flag.
Imports Unique.CAIRS.Core.Business.Settings
Imports HelperFieldCustomization = Unique.CAIRS.Common.Helpers.Table.Settings.FieldCustomization
Imports SchemaFieldCustomization = Unique.CAIRS.Common.Schema.FieldCustomization

''' <summary>
''' A caption change of a customized field is sent as the action FieldCustomization.Update.FromCopy
''' with the field's name and the whole DataSet; renaming it everywhere adds one flag.
''' </summary>
Public Class FieldCustomizationTests

    ''' <summary>
    ''' The table is added to a DataSet, so info.Table.DataSet is that set, which the commands are
    ''' expected to pass on.
    ''' </summary>
    Private Shared Function NewFieldInfo() As HelperFieldCustomization
        Dim ds As New DataSet()
        Dim dt = ds.Tables.Add(SchemaFieldCustomization.TblName)
        Return New HelperFieldCustomization(dt)
    End Function

    <Fact>
    Public Sub UpdateForTheViewCarriesTheFieldNameAndTheDataSet()
        Dim info = NewFieldInfo()
        Dim cmd = New FieldCustomization().CreateFieldUpdateCommandForView(info, SchemaFieldCustomization.Fields.Custom_Field_Name)

        Assert.Equal("FieldCustomization.Update.FromCopy", cmd.ModelState.ActionKey)
        Assert.Equal("Custom_Field_Name", cmd.ModelState.HashTable("Field_Name"))
        ' Assert.Same checks the command carries the same DataSet instance, not a copy.
        Assert.Same(info.Table.DataSet, cmd.ModelState.HashTable("DataSet"))
        ' Only the everywhere variant adds the rename flag; the view variant leaves the key out
        ' entirely.
        Assert.False(cmd.ModelState.HashTable.Contains("Customization_RenameFieldEveryWhere"))
    End Sub

    <Fact>
    Public Sub UpdateEverywhereAlsoSetsTheRenameFlag()
        Dim cmd = New FieldCustomization().CreateFieldUpdateCommandForEverywhere(NewFieldInfo(), SchemaFieldCustomization.Fields.Custom_Field_Name)

        Assert.Equal("FieldCustomization.Update.FromCopy", cmd.ModelState.ActionKey)
        Assert.Equal(True, cmd.ModelState.HashTable("Customization_RenameFieldEveryWhere"))
    End Sub

End Class
