' Defines the edit-form and list displays for the QTelCallDataRateMapping table. Both fill through
' Fill_SkipGuidField with the Editable setting and return False for SkipFillSchema. Both sort by
' QTel_Rate_Classification, then Call_Type, then Trunk. Only the list returns an empty
' ParentGUIDFieldName.
Namespace Display

    Partial Class Keys

        Public Class QTelCallDataRateMapping
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Edit-form display. It returns the InsertUpdate key and has no ParentGUIDFieldName
            ''' override.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.QTelCallDataRateMapping)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Passes Editable, unlike QTel5000RateData, which passes ForExistingRecords to
                    ' the same helper.
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' A three-level sort. For example, two rows with the same
                        ' QTel_Rate_Classification and Call_Type order by Trunk, and rows
                        ' differing in classification order by that first.
                        Return New String() {SchemaRef.Fn(Schema.QTelCallDataRateMapping.Fields.QTel_Rate_Classification, False), SchemaRef.Fn(Schema.QTelCallDataRateMapping.Fields.Call_Type, False), SchemaRef.Fn(Schema.QTelCallDataRateMapping.Fields.Trunk, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' List display over the same table. Its Fill and sort repeat the edit form's, so the
            ''' two must be changed together.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.QTelCallDataRateMapping)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns an empty string, so no parent GUID field name is supplied.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Same three-column sort as the edit form.
                        Return New String() {SchemaRef.Fn(Schema.QTelCallDataRateMapping.Fields.QTel_Rate_Classification, False), SchemaRef.Fn(Schema.QTelCallDataRateMapping.Fields.Call_Type, False), SchemaRef.Fn(Schema.QTelCallDataRateMapping.Fields.Trunk, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class


        End Class

    End Class

End Namespace
