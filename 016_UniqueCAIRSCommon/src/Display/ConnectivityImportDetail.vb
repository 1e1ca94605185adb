' Builds the insert/update display layout for cross-import detail rows from a fresh
' CrossImportDetail schema, which becomes the display's source schema. Each data field of that
' schema gets one display row, with visibility and read-only state chosen by comparing the field's
' PermName with schema field names. The display table is then named after the source table or
' view.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Defaults

Namespace Display
Partial Public Class Keys
    Partial Public Class ConnectivityImportDetail
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

        Private Sub Fill_ConnectivityImportDetail_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim importDetailSchema As New Schema.CrossImportDetail
            displaySchema.SourceSchema = importDetailSchema

            ' This loop iterates the schema just assigned, so the fields always come from
            ' CrossImportDetail.
            For Each dbField As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                Dim PermName As String = dbField.PermName
                Dim VisibleValue As Schema.BaseDisplayCustomization.Visibility
                Dim ReadonlyValue As Schema.BaseDisplayCustomization.IsReadonly
                ' GUID stays hidden and becomes read-only once a record exists, and
                ' CrossConnectGUID is shown and editable. Channel_Number and Import_Status are
                ' hidden but still editable, and every other field is visible and editable.
                If PermName = importDetailSchema.Fn(CrossImportDetail.Fields.GUID, False) Then
                    VisibleValue = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ReadonlyValue = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                ElseIf PermName = importDetailSchema.Fn(CrossImportDetail.Fields.CrossConnectGUID, False) Then
                    VisibleValue = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    ReadonlyValue = Schema.BaseDisplayCustomization.IsReadonly.Editable
                ElseIf PermName = importDetailSchema.Fn(CrossImportDetail.Fields.Channel_Number, False) Then
                    VisibleValue = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ReadonlyValue = Schema.BaseDisplayCustomization.IsReadonly.Editable
                ElseIf PermName = importDetailSchema.Fn(CrossImportDetail.Fields.Import_Status, False) Then
                    VisibleValue = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ReadonlyValue = Schema.BaseDisplayCustomization.IsReadonly.Editable
                Else
                    VisibleValue = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    ReadonlyValue = Schema.BaseDisplayCustomization.IsReadonly.Editable
                End If
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, ReadonlyValue,
                    displaySchema.SourceSchema.TableOrViewName, VisibleValue)
            Next
            ' Naming the display table last ties it to the same table or view name that was passed
            ' with each field row.
            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
        End Sub

    End Class

End Class
End Namespace
