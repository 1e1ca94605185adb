' Defines the insert/update display item for the ConfiguredDevice key, built over the
' ConfiguredSetButtons view schema. Fill hands the work to the inherited Fill_SkipGuidField helper
' with editable fields. The sort order is resolved from the SetButton table schema instead of the
' view the item is typed to.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Display.Interfaces


Namespace Display
Partial Public Class Keys

    Partial Public Class ConfiguredDevice
        Inherits DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.ConfiguredSetButtons)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A separate SetButton instance is created only to resolve its field names
                    ' through Fn, because this item's SchemaRef is the view type. A fresh instance
                    ' is built on every read.
                    Dim tSchemaRefBase As New Schema.SetButton
                    ' Sorts by Button_Type first, then by Button_Number within each type.
                    Return New String() {tSchemaRefBase.Fn(Schema.SetButton.Fields.Button_Type, False), tSchemaRefBase.Fn(Schema.SetButton.Fields.Button_Number, False)}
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
