' Describes the insert/update form and the list for the TollTicketControlNumbersTCO view, both in
' the ForExistingRecords mode and both sorted by Control_Number. The form fills through
' Fill_SkipGuidField and returns False for SkipFillSchema. The list fills through
' Fill_SkipGuidDataType, names no parent GUID field and returns True for SkipFillSchema. So these
' types differ in more than their key. Unlike TollTicketControlNumbers, neither type builds a
' per-field dictionary.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys

#Region "Toll Ticket Control Numbers TCO"

    Partial Public Class TollTicketControlNumbersTCO
        Inherits Interfaces.DisplayClassBase

        ' InsertUpdate 
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.TollTicketControlNumbersTCO)

            ' Assign Display Key
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                            ByVal displayKey As String)

                ' Fill_SkipGuidField here, whereas the List type below uses Fill_SkipGuidDataType.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' The view's Control_Number field is used here, not the one on the
                    ' TollTicketControlNumbers schema.
                    Return New String() {Schema.View.TollTicketControlNumbersTCO.Fields.Control_Number.Fn}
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
            Inherits Interfaces.DisplayItemBase(Of Schema.View.TollTicketControlNumbersTCO)

            ' Assign Display Key
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                           ByVal displayKey As String)

                ' Same ForExistingRecords mode as the form, but a different inherited helper.
                Fill_SkipGuidDataType(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            ' Assign Top Level Filter on GUID field
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Schema.View.TollTicketControlNumbersTCO.Fields.Control_Number.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' True here, while the form type in this class returns False; the two screens
                    ' of the same view are therefore treated differently by whatever reads this
                    ' property.
                    Return True
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
End Namespace
