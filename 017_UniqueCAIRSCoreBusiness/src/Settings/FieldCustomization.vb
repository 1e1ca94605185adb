' Builds commands that update a field customization but does not run them. Both commands carry the
' updated field's name and the DataSet of the field info's table, and the second also flags the
' change to apply everywhere.
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table.Settings
Imports Unique.CoreBase.Root

Namespace Settings
    Public Class FieldCustomization
        Function CreateFieldUpdateCommandForView(ByVal p_fieldInfo As Common.Helpers.Table.Settings.FieldCustomization, ByVal whichFieldUpdated As Common.Schema.FieldCustomization.Fields) As ICommandBase
            Dim c As GeneralCommandBase = New GeneralCommandBase("FieldCustomization.Update.FromCopy", "Updating field caption")
            c.ModelState.HashTable("Field_Name") = whichFieldUpdated.ToString
            c.ModelState.HashTable("DataSet") = p_fieldInfo.Table.DataSet
            Return c
        End Function

        Function CreateFieldUpdateCommandForEverywhere(ByVal p_fieldInfo As Common.Helpers.Table.Settings.FieldCustomization, ByVal whichFieldUpdated As Common.Schema.FieldCustomization.Fields) As ICommandBase
            ' Reuses the view command and only adds the Customization_RenameFieldEveryWhere flag;
            ' the CType succeeds because CreateFieldUpdateCommandForView always returns a
            ' GeneralCommandBase.
            Dim c As GeneralCommandBase = CType(CreateFieldUpdateCommandForView(p_fieldInfo, whichFieldUpdated), GeneralCommandBase)
            c.ModelState.HashTable("Customization_RenameFieldEveryWhere") = True
            Return c
        End Function
    End Class
End Namespace
