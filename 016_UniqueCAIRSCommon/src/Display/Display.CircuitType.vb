' Defines the circuit-type layouts. The insert/update item subclasses the list item, so both share
' one Fill, one sort by Circuit_Type and a False SkipFillSchema, and differ only in display key.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

Partial Public Class Keys

    Partial Public Class CircuitType
        Inherits DisplayClassBase

        ''' <summary>
        ''' Overrides DisplayKey alone, so any change to DisplayList's fill or sort applies here
        ''' too.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayList

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Neither this class nor its subclass overrides ParentGUIDFieldName, so both use
        ''' DisplayItemBase's value.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CircuitType)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {m_schema.Fn(Schema.CircuitType.Fields.Circuit_Type)}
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
