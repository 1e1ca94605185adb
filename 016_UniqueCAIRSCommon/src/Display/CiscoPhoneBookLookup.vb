' Defines the insert/update layout for the CiscoPhoneBookLookup view, reached through the
' InsertUpdate key. Fill gives SiteGUID and Directory_Number the NewReadOnlyForExisting option
' through an override map, and Fill_CustomList applies NewEditable to all remaining fields. Rows
' sort by GUID.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Public Class CiscoPhoneBookLookup
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CiscoPhoneBookLookup)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Only the fields named in this map depart from the NewEditable default passed to
                ' Fill_CustomList. Each key may be added only once, since Dictionary.Add throws on
                ' a duplicate.
                Dim dicCustom As New Generic.Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)

                dicCustom.Add(m_schema.Fn(Schema.View.CiscoPhoneBookLookup.Fields.SiteGUID), DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                dicCustom.Add(m_schema.Fn(Schema.View.CiscoPhoneBookLookup.Fields.Directory_Number), DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)
                'Lots of customization options
                Fill_CustomList(displaySchema, displayKey, DisplayItemBase.CustomListFieldOptions.NewEditable, dicCustom)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' There is a single sort key, GUID, so rows follow identifier order rather
                    ' than any displayed column.
                    Return New String() {m_schema.Fn(Schema.View.CiscoPhoneBookLookup.Fields.GUID)}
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
