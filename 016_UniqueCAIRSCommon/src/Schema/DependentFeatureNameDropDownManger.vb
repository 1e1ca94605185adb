' Builds dropdown rows for the RequiredCodeGuid column: it reads the chosen switch type from the
' model state, queries the feature codes of that type, and returns their GUIDs and manufacturer
' feature names as ValueKEY and DataVALUE. Any other column gets Nothing.
Imports Unique.Cairs.APIBase
Namespace Schema

#Region "Metadata"
    Friend Class DependentFeatureNameDropDownManger
        Inherits Utilities.DBField.DropdownManagerClass

        ''' <summary>
        ''' Sets the inherited flag that marks this manager as having its own CustomDropdown.
        ''' </summary>
        Sub New()
            Me.m_hasCustomDropdown = True
        End Sub

        Overrides Function CustomDropdown(dropArgs As Utilities.DBField.CustomDropdownArgs) As DataTable
            Dim ThisColumn As String = dropArgs.DataColumnForDropdown.ColumnName
            Dim fromTable As String
            Dim nameField As String
            Dim filterField As String
            Select Case ThisColumn
                Case SwitchFeatureDependency.Fields.RequiredCodeGuid.ToString
                    fromTable = GetType(SwitchFeatureCode).Name
                    nameField = SwitchFeatureCode.Fields.Manufacturer_Feature_Name.ToString
                    filterField = SwitchFeatureDependency.Fields.Switch_Type.ToString
                Case Else
                    Return Nothing
            End Select

            Dim dummy As New SwitchFeatureCode
            ' A missing or non-numeric switch type becomes -1, so only a whole number reaches the
            ' SQL. For example, "12" yields "where Switch_Type = 12".
            Dim typeId = dropArgs.ModelState.HashTable(dummy.Fn(SwitchFeatureCode.Fields.Switch_Type, False))
            If typeId Is Nothing Then typeId = CShort(-1)
            Dim typeNumber As Long
            If Not Long.TryParse(Convert.ToString(typeId), typeNumber) Then typeNumber = -1
            Dim sql As String = String.Format("SELECT [{0}], [{1}] FROM {2} where {3} = {4}", _
                                              "GUID", nameField, fromTable, filterField, typeNumber)

            Dim fillArgs As New Utilities.DBField.DropdownManagerClass.FillTableArgs With {.SelectFromClause = sql}
            Dim dtb = dropArgs.FillTablePointer.Invoke(fillArgs)
            ' The rows stay as queried; only the column headers become the key and value names
            ' this method returns.
            dtb.Columns("GUID").ColumnName = "ValueKEY"
            dtb.Columns(nameField).ColumnName = "DataVALUE"
            Return dtb
        End Function

    End Class

#End Region


End Namespace
