' Declares the OperatorDSN layouts: InsertUpdate reads the OperatorDSN table, and List reads the
' OperatorDSNList view. Both fill through Fill_SkipGuidField with Editable and sort by
' DSN_Listing, then GUID. Because the list is built on a view, its field names come from
' Schema.View.OperatorDSNList.Fields. A column renamed in one source must be updated in the
' matching nested class.
Namespace Display
Partial Public Class Keys
    Public Class OperatorDSN
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.OperatorDSN)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Passes Editable as the read-only setting for the fields this helper fills.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' DSN_Listing sets the order, and GUID breaks ties between rows with the same
                    ' listing text.
                    Return New String() {m_schema.Fn(Schema.OperatorDSN.Fields.DSN_Listing), _
                                            m_schema.Fn(Schema.OperatorDSN.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.OperatorDSNList)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The list reuses the form's helper and setting, but applies them to the view's
                ' columns.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' This is the same order as the form, but the field names are resolved from
                    ' the view's Fields rather than the table's.
                    Return New String() {m_schema.Fn(Schema.View.OperatorDSNList.Fields.DSN_Listing), _
                                            m_schema.Fn(Schema.View.OperatorDSNList.Fields.GUID)}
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
