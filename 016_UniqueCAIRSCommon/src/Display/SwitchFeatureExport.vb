' Describes the insert/update form and the list for the SwitchFeatureByType view, both in the
' Editable mode. The two types do not match: the form fills through Fill_SkipGuidField and sorts
' by Feature_Name alone. The list fills through Fill_SkipGuidDataType and sorts by Switch_Type and
' then Feature_Category, with no parent GUID field. Both leave SkipFillSchema False.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

#Region " Feature Export "

    Partial Public Class SwitchFeatureExport
        Inherits Interfaces.DisplayClassBase


        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.SwitchFeatureByType)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' The form uses Fill_SkipGuidField while the List type below uses
                ' Fill_SkipGuidDataType; the two helpers are not interchangeable without checking
                ' the base class.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' The form's only sort field. Its order differs from the list's, so the two
                    ' screens can show the same rows in different orders.
                    Return New String() {Schema.View.SwitchFeatureByType.Fields.Feature_Name.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ' List
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.SwitchFeatureByType)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Same Editable mode as the form, but a different inherited helper.
                Fill_SkipGuidDataType(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Switch_Type is listed first and Feature_Category second, the same pattern
                    ' ScriptExport uses with its SwitchType and Script_Category fields.
                    Return New String() {Schema.View.SwitchFeatureByType.Fields.Switch_Type.Fn,
                                         Schema.View.SwitchFeatureByType.Fields.Feature_Category.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
End Namespace
