' Defines the cell-phone type lookup layouts: an insert/update item and a list item over
' Schema.CellPhoneType. Both are filled through Fill_SkipGuidField with the Editable rule and
' sorted by the Cell_Phone_Type value. Unlike the cell-phone and menu items, they return False
' from SkipFillSchema and call the GUID-field helper rather than the GUID-data-type one.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class CellPhoneType
        Inherits DisplayClassBase

        ''' <summary>
        ''' Qualified as Schema.CellPhoneType because, inside Keys.CellPhoneType, the unqualified
        ''' name refers to the enclosing display class.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CellPhoneType)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CellPhoneType.Fields.Cell_Phone_Type)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' False, the opposite of the cell-phone and menu items.
                    Return False
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Identical to the insert/update item except for its List key and an explicit empty parent
        ''' field; keep the two in step when changing the fill rule or the sort.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CellPhoneType)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.CellPhoneType.Fields.Cell_Phone_Type)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
