' Defines the work ticket note displays: an insert/update form over the WorkTicketNote table and a
' list over the WorkTicketNoteList view. The form's Fill walks every source field and shows only
' Subject and Date_Of_Note. GUID is hidden, and the parent WorkTicketGUID follows
' ShowParentGUIDField. Every other field gets a hidden but editable row. Both displays use
' WorkTicketGUID as the parent and sort by Date_Of_Note, newest first.
Namespace Display
Partial Public Class Keys
    Public Class WorkTicketNote
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.WorkTicketNote)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Calls Fill__SetRequiredValues first, then adds one row per source field, then copies
            ''' SkipFillSchema. This is the same order the other hand-written Fill methods use.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill__SetRequiredValues(displaySchema, displayKey)

                Dim displayTable As DataTable = displaySchema.DisplayTable
                Dim sourceName As String = displaySchema.SourceSchema.TableOrViewName

                For Each dbField As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Dim visibleInView As Schema.BaseDisplayCustomization.Visibility, readonlyInView As Schema.BaseDisplayCustomization.IsReadonly

                    ' Select Case takes the first matching case, so a field named "GUID" is
                    ' handled here before the parent or Subject checks are tried.
                    Select Case dbField.NameInView
                        Case "GUID"
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case ParentGUIDFieldName
                            ' Visibility comes from the inherited ShowParentGUIDField, which this
                            ' class does not override.
                            visibleInView = ShowParentGUIDField
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case SchemaRef(Of Schema.WorkTicketNote).Fn(Schema.WorkTicketNote.Fields.Subject)
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            ' Subject is the only field left both visible and editable once a note
                            ' exists.
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        Case SchemaRef(Of Schema.WorkTicketNote).Fn(Schema.WorkTicketNote.Fields.Date_Of_Note)
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            ' Date_Of_Note is shown but locked after the note is saved, while
                            ' still open to input on new notes.
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            ' Unlisted fields still get a row, hidden from view but editable.
                            visibleInView = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readonlyInView = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    Fill__SingleField(displayTable, displayKey, dbField, readonlyInView, sourceName, visibleInView)
                Next

                ' Copies this class's False into the schema after the field rows are written.
                displaySchema.SkipFillSchema = SkipFillSchema

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return SchemaRef(Of Schema.WorkTicketNote).Fn(Schema.WorkTicketNote.Fields.WorkTicketGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Appending " DESC" lists the latest notes first.
                    Return {String.Concat(SchemaRef(Of Schema.WorkTicketNote).Fn(Schema.WorkTicketNote.Fields.Date_Of_Note), " DESC")}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.WorkTicketNoteList)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses Fill_SkipGuidDataType, a different helper from the Fill_SkipGuidField used
                ' by the other lists in these files.
                Fill_SkipGuidDataType(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent name comes from the WorkTicketNote table schema, while the list's
                    ' own source is the WorkTicketNoteList view.
                    Return SchemaRef(Of Schema.WorkTicketNote).Fn(Schema.WorkTicketNote.Fields.WorkTicketGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {String.Concat(SchemaRef(Of Schema.WorkTicketNote).Fn(Schema.WorkTicketNote.Fields.Date_Of_Note), " DESC")}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
