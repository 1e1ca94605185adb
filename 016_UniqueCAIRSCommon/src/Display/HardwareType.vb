' Defines the List display definition for Schema.HardwareType, which fills through
' Fill_SkipGuidField with IsReadonly.Editable, sorts by the Hardware_Type field and names no
' parent field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys

    Partial Public Class HardwareType
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.HardwareType)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return Keys.HardwareType.List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' The type field is the only sort key, so rows with the same Hardware_Type get
                    ' no further order from this array.
                    Return New String() {SchemaRef.Fn(Schema.HardwareType.Fields.Hardware_Type, False)}
                End Get
            End Property

            ''' <summary>
            ''' Returns False here, while the Hardware and HardwareOrder lists return True.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace
