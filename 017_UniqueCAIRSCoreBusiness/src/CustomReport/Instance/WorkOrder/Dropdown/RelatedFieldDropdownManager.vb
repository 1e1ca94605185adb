' Lists the columns of the related table chosen for a cell as field choices. After the base rows
' it loads that table's data definition and adds one row per plain column, skipping relationship,
' Guid, dropdown-backed and binary columns.
Namespace CustomReport.Instance.WorkOrder.Dropdown
Public Class RelatedFieldDropdownManager

    Inherits Common.Schema.CustomReportTemplateCell.DropdownRelatedFieldDataBase

    'Methods
    Protected Overrides Sub BuildCustomDropdown_AddData()
        MyBase.BuildCustomDropdown_AddData()

        ' VB's <> treats Nothing as equal to an empty string, so an unset value also skips the
        ' lookup; a name whose definition comes back Nothing adds no rows.
        If Me.RelatedTableData <> String.Empty Then
            Dim dd As Utilities.IClsDataDefinition = Common.Schema.Utility.GetDataDefinition(Me.RelatedTableData)
            If dd IsNot Nothing Then
                Dim strCaption As String
                For Each field As Utilities.DBField In dd.DataFields
                    If field.Relationship IsNot Nothing Then
                        '`> Do nothing
                    ElseIf field.DataType Is GetType(Guid) Then
                        '`> Do nothing
                    ElseIf field.DropdownManager IsNot Nothing Then
                        '`> Do nothing
                    ElseIf field.DataType Is GetType(System.Data.SqlTypes.SqlBinary) Then
                        '`> Do nothing
                    ElseIf field.DataType Is GetType(Byte()) Then
                        '`> Do nothing
                    Else
                        ' The value is the raw view column name and the caption only swaps
                        ' underscores for spaces, so "Install_Date" shows as "Install Date".
                        strCaption = Replace(field.NameInView, "_", " ")
                        BuildCustomDropdown__AddRow(field.NameInView, strCaption)
                    End If
                Next
            End If
        End If

    End Sub

End Class
End Namespace
