' Describes how SetType records appear on an insert/update form and on a list, as two nested item
' types under the SetExport display class. Each type returns its display key and passes the schema
' to the inherited Fill_SkipGuidField helper with the Editable mode. Both sort by Set_Type_Name
' alone and leave SkipFillSchema False. The two types are identical apart from the key and the
' List type's empty parent field name, so an edit to one usually belongs in the other too.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

#Region " Set Type Export "

    Partial Public Class SetExport
        Inherits Interfaces.DisplayClassBase


        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.SetType)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Same call and mode as the List type below; the screen is chosen by the
                ' displayKey argument passed through, not by anything different here.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A one-element array, so rows that share a Set_Type_Name get no tiebreak
                    ' field from this list.
                    Return New String() {Schema.SetType.Fields.Set_Type_Name.Fn}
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
            Inherits Interfaces.DisplayItemBase(Of Schema.SetType)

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
            ''' Empty, so this list names no parent GUID field.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Schema.SetType.Fields.Set_Type_Name.Fn}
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
