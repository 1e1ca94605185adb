' Declares insert/update and list display items over the ConfiguredSetDevice view. Both fill
' through the inherited Fill_SkipGuidField helper, the first with editable fields and the list
' with ForExistingRecords, and neither supplies ordering fields. Only the insert/update item
' builds an auto-fill map. In that map the number-plan and port GUIDs never fill, the set type and
' feature key map entries are tied to the SetTemplateGUID field name, and the helper defaults the
' remaining fields to always.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys


    Partial Public Class ConfiguredSetDevice
        Inherits Display.Interfaces.DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.ConfiguredSetDevice)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A new zero-length array is returned, so no ordering field names are
                    ' supplied.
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
                ' NumberPlanListingGUID and PortGUID are the two fields given FillOption.Never,
                ' both with False as the second argument.
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.View.ConfiguredSetDevice.Fields.NumberPlanListingGUID, False), New AutoFillField(AutoFillField.FillOption.Never, False))
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.View.ConfiguredSetDevice.Fields.PortGUID, False), New AutoFillField(AutoFillField.FillOption.Never, False))

                ' This AutoFillField overload takes a field name, SetTemplateGUID, instead of a
                ' FillOption. The resulting entry is stored under SetTypeGUID, which links the set
                ' type to the template field.
                Dim tNew As New AutoFillField(Me.SchemaRef.Fn(Schema.View.ConfiguredSetDevice.Fields.SetTemplateGUID, False), False)
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, False), tNew)
                ' A second instance is built instead of reusing tNew. This keeps the SetTypeGUID
                ' and FeatureKeyMapGUID entries from sharing one object, so a change to one entry
                ' leaves the other as it is.
                tNew = New AutoFillField(Me.SchemaRef.Fn(Schema.View.ConfiguredSetDevice.Fields.SetTemplateGUID, False), False)
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, False), tNew)
                ' Runs after the four explicit entries, so they are already keyed when the helper
                ' fills in FillOption.Always for the rest.
                Me.AutoFillFields_AddMissingFields(rAutoFill, AutoFillField.FillOption.Always)

                Return rAutoFill
            End Function
        End Class


        Partial Public Class DisplayList
            Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.ConfiguredSetDevice)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The list passes ForExistingRecords where the insert/update item passes Editable.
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
                    ' A new zero-length array is returned, so no ordering field names are
                    ' supplied.
                    Return New String() {}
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
