' Describes how SwitchScriptMain records are laid out on two screens, an insert/update form and a
' list, as two nested item types under the ScriptExport display class. Each type reports the
' display key it answers to and fills the display schema by passing it to the inherited
' Fill_SkipGuidField helper with the Editable read-only mode. Both types sort by the same two
' fields in the same order. Both leave SkipFillSchema False, so the two screens differ here only
' in their key and in the List type's explicit empty parent field.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

#Region " Switch Script "

    Partial Public Class ScriptExport
        Inherits Interfaces.DisplayClassBase

        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchScriptMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Editable is passed here, whereas several other display classes pass
                ' ForExistingRecords to this same helper.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' SwitchType comes before Script_Category in the array, and the List type
                    ' returns the same pair in the same order. Change both together or the form
                    ' and the list will sort differently.
                    Return New String() {Schema.SwitchScriptMain.Fields.SwitchType.Fn,
                                         Schema.SwitchScriptMain.Fields.Script_Category.Fn}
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
            Inherits Interfaces.DisplayItemBase(Of Schema.SwitchScriptMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            ''' <summary>
            ''' String.Empty names no parent GUID field for this list.
            ''' SupervisingManagerCustomerCodeAssoc is the list that names one instead.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Schema.SwitchScriptMain.Fields.SwitchType.Fn,
                                         Schema.SwitchScriptMain.Fields.Script_Category.Fn}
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
