' Defines two display items over the CellPhoneMenuDetailedView schema view: an insert/update
' layout and a list. Both are filled by Fill_SkipGuidDataType with the ForExistingRecords
' read-only rule, sorted by the view's GUID column, and marked to skip schema filling. The list
' declares no parent field by returning an empty name. The insert/update item leaves
' ParentGUIDFieldName to DisplayItemBase.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class CellPhoneMenuDetailedView
        Inherits DisplayClassBase

        ''' <summary>
        ''' The schema type is written as Schema.View.CellPhoneMenuDetailedView because, inside the
        ''' enclosing Keys.CellPhoneMenuDetailedView class, the bare name resolves to that display
        ''' class instead.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.View.CellPhoneMenuDetailedView)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by the GUID column, so rows come back in key order rather than by any
                    ' visible name.
                    Return New String() {SchemaRef.Fn(Schema.View.CellPhoneMenuDetailedView.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Has the same fill, sort and skip flag as the insert/update item; it differs only in its
        ''' List key and in stating an empty parent field.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.CellPhoneMenuDetailedView)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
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
                    Return New String() {SchemaRef.Fn(Schema.View.CellPhoneMenuDetailedView.Fields.GUID)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
