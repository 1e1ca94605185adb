' Sets up the list display for the ConnectionType table. Fill hands field setup to
' Fill_SkipGuidField with the Editable read-only mode. The list has no parent GUID field, and rows
' sort by Connection_Type.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display
    Partial Public Class Keys
        Partial Public Class ConnectionType
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.ConnectionType)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Builds the sort field name through the inherited m_schema member rather
                        ' than through SchemaRef, as the other display items do; the single key is
                        ' Connection_Type.
                        Return {Me.m_schema.Fn(Schema.ConnectionType.Fields.Connection_Type, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' False, and Fill does not copy the flag onto displaySchema, so it is
                        ' reported only through this property.
                        Return False
                    End Get
                End Property
            End Class

        End Class
    End Class
End Namespace
