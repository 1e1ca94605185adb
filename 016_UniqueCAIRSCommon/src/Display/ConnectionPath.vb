' Builds the display definitions for connection paths: an insert/update form over the path table
' and a list over the ConnectionPathWithAssignment view. In both classes, Fill calls
' Fill__SetRequiredValues first and then walks a field collection. For each field it picks a
' read-only mode and a visibility by matching NameInView against names returned by m_schema.Fn,
' and passes the result to Fill__SingleField together with a source name. The form reads DBFields
' and TableName, and the list reads ViewFields and ViewName. Both sort by Path_Number and differ
' in SkipFillSchema.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Display
    Partial Public Class Keys
        Partial Public Class ConnectionPath
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Common.Schema.ConnectionPath)
                ''' <summary>
                ''' Returns the InsertUpdate constant. Fill takes its own displayKey argument and
                ''' passes that argument, not this property, to Fill__SingleField.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                ''' <summary>
                ''' The edit view is built from the table's own fields and table name (DBFields,
                ''' TableName), not from the list view's fields.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Me.Fill__SetRequiredValues(displaySchema, displayKey)

                    ' Each field yields exactly one Fill__SingleField call, in the order DBFields
                    ' supplies them, so an empty collection adds no rows.
                    For Each field As DBField In Me.m_schema.DBFields
                        ' Every branch of the Select below assigns both locals, including Case
                        ' Else, so neither reaches Fill__SingleField unassigned.
                        Dim displayWhen As BaseDisplayCustomization.Visibility
                        Dim fieldReadOnly As BaseDisplayCustomization.IsReadonly
                        ' There are three outcomes. GUID is hidden and locked. The group link and
                        ' path number are shown but locked once saved. Everything else stays
                        ' editable, even for existing records.
                        Select Case field.NameInView
                            ' Select Case compares strings and takes only the first matching Case.
                            ' If two Fn results were ever equal, the later Case would never run
                            ' for that name.
                            Case Me.m_schema.Fn(Common.Schema.ConnectionPath.Fields.GUID)
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.FalseValue
                            ' The group link and path number can be entered when a path is created
                            ' and are read-only after that.
                            Case Me.m_schema.Fn(Common.Schema.ConnectionPath.Fields.ConnectionGroupGUID)
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                            Case Me.m_schema.Fn(Common.Schema.ConnectionPath.Fields.Path_Number)
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                            ' Any column not named above falls here, including one newly added to
                            ' DBFields, and ends up visible and editable with no change to this
                            ' method.
                            Case Else
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                        End Select

                        ' The source passed is TableName, so these rows point at the path table
                        ' itself. DisplayList passes ViewName at the same point.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fieldReadOnly, Me.m_schema.TableName, displayWhen)
                    Next
                End Sub
                ''' <summary>
                ''' Paths sort by Path_Number.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The array literal builds a new one-element array on each Get. A
                        ' secondary sort key would be appended after Path_Number.
                        Return {
                            Me.m_schema.Fn(Common.Schema.ConnectionPath.Fields.Path_Number)
                        }
                    End Get
                End Property
                ''' <summary>
                ''' Returns False here, while DisplayList returns True for the same property.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.View.ConnectionPathWithAssignment)
                ''' <summary>
                ''' Returns the List constant. As in DisplayInsertUpdate, Fill uses its displayKey
                ''' argument rather than this property.
                ''' </summary>
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                ''' <summary>
                ''' The list uses ViewFields and ViewName, so its rows come from
                ''' ConnectionPathWithAssignment rather than from the path table.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Me.Fill__SetRequiredValues(displaySchema, displayKey)

                    ' Walks ViewFields of the ConnectionPathWithAssignment view, so joined columns
                    ' such as AssignmentGUID and Item_Number_or_Name appear here but not in the
                    ' edit form.
                    For Each field As DBField In Me.m_schema.ViewFields
                        Dim displayWhen As BaseDisplayCustomization.Visibility
                        Dim fieldReadOnly As BaseDisplayCustomization.IsReadonly
                        ' The parentheses only group the expressions. For example, a field whose
                        ' NameInView equals Fn(Port) matches the Port case and comes out visible
                        ' and ForExistingRecords.
                        Select Case (field.NameInView)
                            Case (Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.GUID))
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.FalseValue
                            ' AssignmentGUID comes from the view and is hidden, like GUID.
                            Case (Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.AssignmentGUID))
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.FalseValue
                            ' Assignment name, port, group, path number and connection state are
                            ' shown but locked for existing records. Any other view field is
                            ' Editable.
                            Case (Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.Item_Number_or_Name))
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                            Case (Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.Port))
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                            Case (Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.ConnectionGroupGUID))
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                            Case (Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.Path_Number))
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                            Case (Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.Is_Connected))
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                            ' Only view columns outside the seven named cases reach this branch.
                            ' Such a column is visible and editable, even though the rows come
                            ' from a view.
                            Case Else
                                fieldReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                                displayWhen = BaseDisplayCustomization.Visibility.TrueValue
                        End Select

                        ' ViewName replaces TableName as the source here. This is the only
                        ' argument that differs in form from the edit view's call.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fieldReadOnly, Me.m_schema.ViewName, displayWhen)
                    Next
                End Sub
                ''' <summary>
                ''' Empty, even though the view carries ConnectionGroupGUID.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns an empty string rather than the view's ConnectionGroupGUID name.
                        Return String.Empty
                    End Get
                End Property
                ''' <summary>
                ''' Sorted by Path_Number, the same as the edit view.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Uses the view's Path_Number name through Fn, not the table's. The two
                        ' may differ, since each is resolved from its own Fields enum.
                        Return {
                            Me.m_schema.Fn(Common.Schema.View.ConnectionPathWithAssignment.Fields.Path_Number)
                        }
                    End Get
                End Property
                ''' <summary>
                ''' Returns True, the opposite of DisplayInsertUpdate.SkipFillSchema.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

        End Class
    End Class
End Namespace
