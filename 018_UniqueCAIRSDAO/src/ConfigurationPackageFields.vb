' Lists the fields of a configuration package, then adds extra choices to the Field_Name
' drop-down. It looks up the display text for the Display_Name key "WorkFlowCustomField.LIST".
' Each package field whose Display_Name equals that key is then added to the Field_Name drop-down
' under that text. The extra step runs only after the base list has filled the DataSet and its
' DropDown_ tables.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Public Class ConfigurationPackageFields
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim ds As New DAOBaseHelper(New Actions.ConfigurationPackageFields, "Configuration Package Fields")
        ds.ParentGuidFieldName = Schema.ConfigurationPackageFields.Fields.PackageGUID.ToString
        ' Lists are sorted by Sort_Position and then by Display_Name.
        ds.PrimarySortField = Schema.ConfigurationPackageFields.Fields.Sort_Position.ToString
        ds.SecondarySortField = Schema.ConfigurationPackageFields.Fields.Display_Name.ToString
        ds.SourceSchema = New Schema.ConfigurationPackageFields
        ds.Displays.InsertUpdate = "ConfigurationPackageFields.List"
        ds.Displays.List = "ConfigurationPackageFields.List"
        Return ds
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
        AddCustomFieldsToDropDowns(p_modelState)
    End Sub

    ''' <summary>
    ''' Relies on the base list having placed tables named "ConfigurationPackageFields",
    ''' "DropDown_Display_Name" and "DropDown_Field_Name" in the DataSet.
    ''' </summary>
    Private Sub AddCustomFieldsToDropDowns(ByVal p_modelState As ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim sb As New System.Text.StringBuilder
        Dim customFieldDataValue As String

        'Get the custom field data typeDataValue, so that we can filter for the select custom fields based on this type
        Dim dtTypeDrops As DataTable = ds.Tables("DropDown_" & Schema.ConfigurationPackageFields.Fields.Display_Name.ToString)
        Dim dvTypeDrops As New DataView(dtTypeDrops)
        sb.Append("ValueKEY ='" & "WorkFlowCustomField.LIST" & "'")
        dvTypeDrops.RowFilter = sb.ToString
        ' Item(0) throws if no drop-down row has that ValueKEY. The Object value is turned into a
        ' String by implicit late conversion.
        customFieldDataValue = dvTypeDrops.Item(0)("DataVALUE")

        'Get the actaul custom fields we want to add to the Custom drop down
        Dim tblCustomFields As DataTable = ds.Tables("ConfigurationPackageFields")
        Dim dvCustomFields As New DataView(tblCustomFields)
        Dim fieldCustomFieldName As String = Schema.ConfigurationPackageFields.Fields.Display_Name.ToString
        sb = New System.Text.StringBuilder
        sb.Append(fieldCustomFieldName & "='" & "WorkFlowCustomField.LIST" & "'")
        ' Keeps only the package field rows whose Display_Name holds the custom-field list key.
        dvCustomFields.RowFilter = sb.ToString
        Dim dtCustomFieldCustomDDL As DataTable = ds.Tables("DropDown_" & Schema.ConfigurationPackageFields.Fields.Field_Name.ToString)

        Dim newRow As DataRow
        Dim FieldName As String

        'Loop through all of the custom fields we want and add the appropriate drop down value
        For i As Int32 = 0 To dvCustomFields.Count - 1
            FieldName = dvCustomFields(i)(Schema.ConfigurationPackageFields.Fields.Field_Name.ToString)
            newRow = dtCustomFieldCustomDDL.NewRow
            newRow.Item("ValueKEY") = FieldName
            newRow.Item("DataVALUE") = FieldName
            newRow.Item("Display") = customFieldDataValue
            newRow.Item(Schema.ConfigurationPackageFields.Fields.Display_Name.ToString) = "WorkFlowCustomField.LIST"
            dtCustomFieldCustomDDL.Rows.Add(newRow)
        Next
    End Sub
End Class
