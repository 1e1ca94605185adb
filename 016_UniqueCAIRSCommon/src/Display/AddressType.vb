' Defines the edit-form and list displays for the AddressType table. Both fill through
' Fill_SkipGuidField with the Editable setting, sort by Address_Type and return False for
' SkipFillSchema. They differ only in the key they return (InsertUpdate or List) and in the list's
' empty ParentGUIDFieldName.
Namespace Display

    Partial Public Class Keys

        Public Class AddressType
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Edit-form display. It returns the InsertUpdate key and, unlike DisplayList, has no
            ''' ParentGUIDFieldName override.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.AddressType)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Passes Editable where the call-record displays pass ForExistingRecords, so
                    ' these fields do not get the existing-record read-only setting.
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.AddressType.Fields.Address_Type, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' List display over the same table. Its Fill and sort repeat DisplayInsertUpdate line
            ''' for line, so the two must be changed together to stay aligned.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.AddressType)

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

                ''' <summary>
                ''' Returns an empty string, so this list names no parent GUID field.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Same single-column sort as the edit form: Address_Type only.
                        Return New String() {SchemaRef.Fn(Schema.AddressType.Fields.Address_Type, False)}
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
