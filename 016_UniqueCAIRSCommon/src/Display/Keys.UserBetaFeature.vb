' Defines two display configurations for a user's beta feature records, both typed to
' Schema.UserBetaFeature: an insert/update form and a list. Each returns its own display key,
' passes a readonly mode to an inherited fill helper, and sorts by FeatureName. The list also
' names UserGUID as its parent field.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class UserBetaFeature
        Inherits DisplayClassBase

        ''' <summary>
        ''' Insert/update display for a user's beta features.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.UserBetaFeature)

            ''' <summary>
            ''' Returns the inherited InsertUpdate key, while the list class below returns List, so
            ''' this value tells the two displays apart.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' ForExistingRecords here, while the list below uses Editable. A feature row is
                ' fixed in the form but editable in the list.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A one-field sort on FeatureName. The list uses the same field, so the form
                    ' and the list order features the same way.
                    Return New String() {SchemaRef.Fn(Schema.UserBetaFeature.Fields.FeatureName)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.UserBetaFeature)

            ''' <summary>
            ''' Returns the inherited List key, which pairs with the InsertUpdate key of the form
            ''' class above.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Uses Fill_SkipGuidDataType rather than Fill_SkipGuidField, unlike the
                ' insert/update display.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Scopes the list to one user through UserGUID.
                    Return SchemaRef.Fn(Schema.UserBetaFeature.Fields.UserGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Matches the form's ordering. Any change to the sort field should be made in
                    ' both classes to keep them consistent.
                    Return New String() {SchemaRef.Fn(Schema.UserBetaFeature.Fields.FeatureName)}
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
