' Supplies the InsertUpdate layout for the DirectoryLinePhoneBookLookup view. Fill maps SiteGUID
' and Directory_Number to NewReadOnlyForExisting and has Fill_CustomList treat every other field
' as NewEditable. Rows sort by GUID. Field names here are resolved through SchemaRef.Fn instead of
' m_schema.Fn.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Public Class DirectoryLinePhoneBookLookup
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.DirectoryLinePhoneBookLookup)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim dicCustom As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)

                ' Both overrides go into one dictionary keyed by field name. A repeated key would
                ' make Dictionary.Add throw before Fill_CustomList runs.
                dicCustom.Add(SchemaRef.Fn(Schema.View.DirectoryLinePhoneBookLookup.Fields.SiteGUID), DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                dicCustom.Add(SchemaRef.Fn(Schema.View.DirectoryLinePhoneBookLookup.Fields.Directory_Number), DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                Fill_CustomList(displaySchema, displayKey, DisplayItemBase.CustomListFieldOptions.NewEditable, dicCustom)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' GUID is the only sort key. It is resolved with SchemaRef.Fn, the same call
                    ' that builds the keys in Fill.
                    Return New String() {SchemaRef.Fn(Schema.View.DirectoryLinePhoneBookLookup.Fields.GUID)}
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
