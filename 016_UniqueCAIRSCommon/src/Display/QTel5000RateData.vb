' Defines the edit-form and list displays over the QTel5000Main table. Both fill through
' Fill_SkipGuidField with the ForExistingRecords setting and return False for SkipFillSchema. Both
' sort on Origin_NPA, then Origin_NXX, then Origin_Number. Only the list returns an empty
' ParentGUIDFieldName.
Namespace Display

    Partial Class Keys

        Public Class QTel5000RateData
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Edit-form display. It returns the InsertUpdate key and has no ParentGUIDFieldName
            ''' override.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.QTel5000Main)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Passes ForExistingRecords even on the edit form, where the AddressType and
                    ' QTelCallDataRateMapping edit forms pass Editable.
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' A three-level sort. For example, rows with equal Origin_NPA values order
                        ' by Origin_NXX, and rows equal on both order by Origin_Number.
                        Return New String() {SchemaRef.Fn(Schema.QTel5000Main.Fields.Origin_NPA, False), SchemaRef.Fn(Schema.QTel5000Main.Fields.Origin_NXX, False), SchemaRef.Fn(Schema.QTel5000Main.Fields.Origin_Number, False)}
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
                Inherits Interfaces.DisplayItemBase(Of Schema.QTel5000Main)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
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
                        Return New String() {SchemaRef.Fn(Schema.QTel5000Main.Fields.Origin_NPA, False), SchemaRef.Fn(Schema.QTel5000Main.Fields.Origin_NXX, False), SchemaRef.Fn(Schema.QTel5000Main.Fields.Origin_Number, False)}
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
