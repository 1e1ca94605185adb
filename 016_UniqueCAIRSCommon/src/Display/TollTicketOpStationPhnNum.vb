' Defines the insert/update form and the list for TollTicketOpStationPhnNum rows, both sorted by
' Phone_Number and both with SkipFillSchema False. The two use different modes: the form passes
' ForExistingRecords to Fill_SkipGuidField, while the list passes Editable to
' Fill_SkipGuidDataType. The list names no parent GUID field.
Namespace Display
Partial Public Class Keys

#Region "Toll Tickets Op Station Phone Numbers"
    Partial Public Class TollTicketOpStationPhnNum
        Inherits Interfaces.DisplayClassBase


        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketOpStationPhnNum)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' ForExistingRecords here, while the list below passes Editable.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' One sort field, the same one the list uses.
                    Return New String() {Schema.TollTicketOpStationPhnNum.Fields.Phone_Number.Fn}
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
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketOpStationPhnNum)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Editable, the opposite of the form's mode, and a different inherited helper.
                Fill_SkipGuidDataType(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty: this list names no parent GUID field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Matches the form's sort field; change both together.
                    Return New String() {Schema.TollTicketOpStationPhnNum.Fields.Phone_Number.Fn}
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
