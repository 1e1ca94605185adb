Namespace WorkOrders
    ''' <summary>
    ''' Look-ups the work order activity logging needs, and the activity logger of a model state: it
    ''' writes the field details of an activity log row from the model state's data.
    ''' </summary>
    Public NotInheritable Class Logger

        Private Sub New()
        End Sub

        Private ReadOnly m_modelState As Utilities.ModelState
        Private ReadOnly m_userPrivs As Privileges

        ''' <summary>
        ''' The logger of one model state (an action's model, or one a log snapshot was read back to).
        ''' </summary>
        Public Sub New(p_modelState As Utilities.ModelState, p_userPrivs As Privileges)
            m_modelState = p_modelState
            m_userPrivs = p_userPrivs
        End Sub

        ''' <summary>
        ''' Writes one UserActivityLogFieldDetail of the activity log row logGuid per changed field of
        ''' the model state's data (the first table of its "DataSet", changes not yet accepted): for
        ''' every added, modified or deleted row, each field that has a FieldCustomization row for the
        ''' table and whose text changed, with the old and new value as text and RecordGUID from the
        ''' row's GUID column. A model state without data or changes writes nothing.
        ''' </summary>
        Public Sub ConvertModelStateToFieldDetails(logGuid As Guid)
            Dim ds As DataSet = If(m_modelState Is Nothing, Nothing, TryCast(m_modelState.HashTable("DataSet"), DataSet))
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return
            Dim dt As DataTable = ds.Tables(0)

            Dim fields As New Dictionary(Of String, Guid)(StringComparer.OrdinalIgnoreCase)
            For Each field In CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.FieldCustomization.DTOBasic).List(dt.TableName, DTO.Table.FieldCustomization.SchemaDef.FdTableName)
                If Not String.IsNullOrEmpty(field.OriginalFieldName) AndAlso Not fields.ContainsKey(field.OriginalFieldName) Then
                    fields.Add(field.OriginalFieldName, field.GUID)
                End If
            Next
            If fields.Count = 0 Then Return

            Dim details As New List(Of DTO.Table.UserActivityLogFieldDetail.DTOBasic)
            For Each row As DataRow In dt.Rows
                If row.RowState <> DataRowState.Added AndAlso row.RowState <> DataRowState.Modified AndAlso row.RowState <> DataRowState.Deleted Then Continue For
                Dim recordGuid As Guid? = Nothing
                If dt.Columns.Contains("GUID") Then
                    Dim value As Object = If(row.RowState = DataRowState.Deleted, row("GUID", DataRowVersion.Original), row("GUID"))
                    If TypeOf value Is Guid Then recordGuid = DirectCast(value, Guid)
                End If
                For Each col As DataColumn In dt.Columns
                    Dim fieldGuid As Guid
                    If Not fields.TryGetValue(col.ColumnName, fieldGuid) Then Continue For
                    Dim oldValue As String = If(row.RowState = DataRowState.Added, Nothing, ValueText(row(col, DataRowVersion.Original)))
                    Dim newValue As String = If(row.RowState = DataRowState.Deleted, Nothing, ValueText(row(col, DataRowVersion.Current)))
                    If String.Equals(oldValue, newValue, StringComparison.Ordinal) Then Continue For
                    details.Add(New DTO.Table.UserActivityLogFieldDetail.DTOBasic With {
                        .GUID = Guid.NewGuid(),
                        .UserActivityLogGUID = logGuid,
                        .RecordGUID = recordGuid,
                        .FieldCustomizationGUID = fieldGuid,
                        .OldValue = oldValue,
                        .NewValue = newValue})
                Next
            Next
            If details.Count > 0 Then
                CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of DTO.Table.UserActivityLogFieldDetail.DTOBasic).Insert(details)
            End If
        End Sub

        Private Shared Function ValueText(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return Nothing
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' The GUID of the action key's definition (ActionKeyDefinition row); Guid.Empty when the
        ''' key has none.
        ''' </summary>
        Public Shared Function GetActionGUID(actionKey As String) As Guid
            Using query As New Unique.Framework.Logging.Data.DAOGetActionKey()
                Dim definition = query.GetActionGuid(actionKey)
                If definition Is Nothing Then Return Guid.Empty
                Return definition.GUID
            End Using
        End Function

    End Class
End Namespace
