' Lays out the As5300PhoneBookLookup view for insert and update under the InsertUpdate key. Fill
' marks SiteGUID and Directory_Number as NewReadOnlyForExisting and passes NewEditable as the
' option for every field not named in that map. Rows are ordered by GUID alone, and SkipFillSchema
' stays False.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Public Class As5300PhoneBookLookup
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.As5300PhoneBookLookup)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Keys are field names from m_schema.Fn, the same form OrderByFields uses.
                ' Dictionary.Add throws if a field is added twice, so each field may appear only
                ' once.
                Dim dicCustom As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)

                dicCustom.Add(m_schema.Fn(Schema.View.As5300PhoneBookLookup.Fields.SiteGUID), DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                dicCustom.Add(m_schema.Fn(Schema.View.As5300PhoneBookLookup.Fields.Directory_Number), DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                'Lots of customization options
                Fill_CustomList(displaySchema, displayKey, DisplayItemBase.CustomListFieldOptions.NewEditable, dicCustom)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' GUID is the only sort key, so there is no visible column to sort on.
                    Return New String() {m_schema.Fn(Schema.View.As5300PhoneBookLookup.Fields.GUID)}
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
