' Declares two display items over the ConfiguredSetButton view: an insert/update form and a list.
' Both fill through the inherited Fill_SkipGuidField helper, and neither supplies ordering fields.
' Only the list builds an auto-fill map, where NumberPlanListingGUID is set to never fill and the
' helper defaults the other fields to always.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys


    Partial Public Class ConfiguredSetButton
        Inherits Display.Interfaces.DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.ConfiguredSetButton)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Passes Editable, where the list item passes ForExistingRecords, so the two keys
                ' get different read-only behaviour from the same view.
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub


            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A new zero-length array is returned on every read, so no field names are
                    ' supplied for ordering.
                    Return New String() {}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.ConfiguredSetButton)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords is passed here instead of the Editable used by the
                ' insert/update item.
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns an empty string rather than a field name.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)
                Dim rAutoFill As New Dictionary(Of String, AutoFillField)
                ' The explicit Never entry goes in first. Dictionary.Add throws ArgumentException
                ' on a key that already exists, so any explicit entry has to be added before
                ' something else claims the same name.
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, False), New AutoFillField(AutoFillField.FillOption.Never, False))
                ' Called after the explicit entry so that NumberPlanListingGUID is already keyed
                ' when the helper supplies FillOption.Always for the other fields.
                Me.AutoFillFields_AddMissingFields(rAutoFill, AutoFillField.FillOption.Always)

                Return rAutoFill
            End Function
        End Class
    End Class
End Class
End Namespace
