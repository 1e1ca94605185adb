' Gives Schema.CiscoDirectory an edit display and a list display, and both sort on
' Directory_Number. Both call Fill_SkipGuidField with IsReadonly.ForExistingRecords. The list
' returns an empty parent field name. The list returns True for SkipFillSchema, while the edit
' form returns False.
Namespace Display
Partial Public Class Keys

    Partial Public Class CiscoDirectory
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Does not override ParentGUIDFieldName, so it takes the DisplayItemBase value.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDirectory)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses the same helper and ForExistingRecords level as the list. Unlike the group
                ' displays, it does not use Fill_SkipGuidWithoutRelationship.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' A fresh one-element array is built on each read.
                    Return ({SchemaRef.Fn(Of Schema.CiscoDirectory.Fields)(Function(fld) fld.Directory_Number)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDirectory)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty string means this list names no parent link field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoDirectory.Fields)(Function(fld) fld.Directory_Number)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True here, while the edit form above returns False, so the two views of this
                    ' record differ in this flag.
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
