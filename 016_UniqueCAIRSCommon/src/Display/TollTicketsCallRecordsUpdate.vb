' Defines the insert/update form and the list for TollTicketsCallRecordsUpdate rows, configured
' almost identically. Both pass the schema to the inherited Fill_SkipGuidField helper with the
' ForExistingRecords mode, sort by Call_Record_Update_Status and return False for SkipFillSchema.
' The list also names no parent GUID field.
Namespace Display
Partial Public Class Keys

#Region "Toll Tickets Call Records Update"
    Partial Public Class TollTicketsCallRecordsUpdate
        Inherits Interfaces.DisplayClassBase


        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketsCallRecordsUpdate)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' ForExistingRecords, the same mode the list passes.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorting by status groups rows that share a Call_Record_Update_Status value.
                    Return New String() {Schema.TollTicketsCallRecordsUpdate.Fields.Call_Record_Update_Status.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ' List
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketsCallRecordsUpdate)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Identical to the form's call; only displayKey differs.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty: this list names no parent GUID field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' The same single sort field as the form; keep the two in step.
                    Return New String() {Schema.TollTicketsCallRecordsUpdate.Fields.Call_Record_Update_Status.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class
#End Region
End Class
End Namespace
