' Builds display schemas for workflow-related records: time frames, work-center associations,
' custom fields, field and component associations, custom drop-down values and work centers. Each
' nested class derives from DisplayClassBase. Its FillDisplaySchema forwards to a private
' dispatcher, which stores a new schema instance in SourceSchema and then picks a List or
' InsertUpdate filler by comparing displayKey with the class's key constants. Each filler walks
' the schema's fields, decides per column whether it is read-only and visible, and passes that to
' Fill__SingleField for the shared DisplayTable. It then sets DisplayTable.TableName. InsertUpdate
' fillers lock and hide only the column whose PermName is "GUID", while List fillers choose column
' by column.
Option Explicit On
Option Strict On

Namespace Display

    ''' <summary>
    ''' Defaults for the workflow
    ''' </summary>
    Partial Public Class Keys
        Partial Public Class WorkFlowTimeFrame
            Inherits Interfaces.DisplayClassBase


            ''' <summary>
            ''' Entry for the time-frame displays. Only a displayKey equal to the InsertUpdate or
            ''' List constant reaches a filler; any other key is handed to
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_WorkFlowTimeFrame(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' SourceSchema is set before branching, so it holds a time-frame schema even on
                ' the unmatched-key path; the List filler later replaces it with another new
                ' instance.
                displaySchema.SourceSchema = New Schema.WorkFlowTimeFrame()

                Select Case displayKey
                    Case InsertUpdate
                        Fill_WorkFlowTimeFrame_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_WorkFlowTimeFrame_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds the insert/update layout from its own schema instance rather than from
            ''' SourceSchema, reading that instance's DBFields and TableName.
            ''' </summary>
            Private Sub Fill_WorkFlowTimeFrame_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim workflow As Schema.WorkFlowTimeFrame = New Schema.WorkFlowTimeFrame()


                For Each col As Unique.Utilities.DBField In workflow.DBFields
                    ' The PermName test drives both flags in opposite directions. A column named
                    ' "GUID" is passed read-only True and visible False; every other column is
                    ' passed read-only False and visible True. For example, columns GUID and Name
                    ' give GUID locked and hidden, and Name editable and shown.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), workflow.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))

                Next

                ' Assigned after every field has been added, from the same instance the fields
                ' came from, so the table label matches the columns.
                displaySchema.DisplayTable.TableName = workflow.TableName
            End Sub

            ''' <summary>
            ''' The list layout differs from insert/update in three ways: it walks DataFields
            ''' instead of DBFields, names the table from TableOrViewName instead of TableName, and
            ''' detects key columns by data type instead of by name.
            ''' </summary>
            Private Sub Fill_WorkFlowTimeFrame_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim workflowTimeFrame As New Schema.WorkFlowTimeFrame()
                ' Replaces the instance the dispatcher stored, so SourceSchema and the DataFields
                ' read below come from one object.
                displaySchema.SourceSchema = workflowTimeFrame

                For Each col As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    ' Any column whose DataType is System.Guid counts here, whatever its PermName.
                    ' A Guid-typed reference column is therefore hidden in the list just like the
                    ' primary key.
                    Dim isGUID As Boolean = col.DataType Is GetType(Guid)
                    ' Every column gets IsReadonly.ForExistingRecords regardless of its type; only
                    ' visibility varies from column to column.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not isGUID))
                Next

                ' Uses TableOrViewName, the same source the per-field calls above were given.
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
            End Sub

        End Class

        ''' <summary>
        ''' Display definitions for work-center association rows. The List layout shows only a
        ''' chosen set of columns and hides the rest.
        ''' </summary>
        Public Class WorkFlowWorkCenterAssoc
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' DisplayClassName returns ClassName, and FriendlyName returns DisplayClassName, so
            ''' all three carry the same text.
            ''' </summary>
            Friend Const ClassName As String = "WorkFlowWorkCenterAssoc"
            ''' <summary>
            ''' Display keys are the class name plus a suffix, for example
            ''' "WorkFlowWorkCenterAssoc.List"; callers pass one of these as displayKey.
            ''' </summary>
            Public Const List As String = "WorkFlowWorkCenterAssoc.List"
            Public Const InsertUpdate As String = "WorkFlowWorkCenterAssoc.InsertUpdate"

            ''' <summary>
            ''' No description text is supplied for this display class.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Override required by DisplayClassBase; it only forwards to the private dispatcher,
            ''' which does the routing.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkFlowWorkCenterAssoc(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Routes the same way as the time-frame dispatcher: it sets SourceSchema first, then
            ''' picks a filler by key or passes the key to ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_WorkFlowWorkCenterAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.WorkFlowWorkCenterAssociation()

                Select Case displayKey
                    Case InsertUpdate
                        Fill_WorkFlowWorkCenterAssoc_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_WorkFlowWorkCenterAssoc_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Insert/update keeps every schema column and applies the shared rule: only the "GUID"
            ''' column is locked and hidden.
            ''' </summary>
            Private Sub Fill_WorkFlowWorkCenterAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfField As Schema.WorkFlowWorkCenterAssociation = New Schema.WorkFlowWorkCenterAssociation()

                For Each col As Unique.Utilities.DBField In wfField.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), wfField.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
                Next
                ' Uses the schema's TableName, matching the value given to each field above.
                displaySchema.DisplayTable.TableName = wfField.TableName
            End Sub

            ''' <summary>
            ''' Opt-in list layout: a column is hidden unless a Case below names it and makes it
            ''' visible.
            ''' </summary>
            Private Sub Fill_WorkFlowWorkCenterAssoc_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfField As Schema.WorkFlowWorkCenterAssociation = New Schema.WorkFlowWorkCenterAssociation()

                ' Both variables are declared once, outside the loop. Every branch assigns both of
                ' them, so no setting carries over from one column to the next.
                Dim visibility As Schema.BaseDisplayCustomization.Visibility
                Dim [readonly] As Schema.BaseDisplayCustomization.IsReadonly

                ' Walks DBFields of a local instance rather than SourceSchema.DataFields, unlike
                ' the field- and component-association lists.
                For Each col As Unique.Utilities.DBField In wfField.DBFields
                    ' Matches NameInView against the names Fn produces for the schema's field
                    ' enum. The first matching Case wins.
                    Select Case col.NameInView
                        ' The key column is hidden and marked ForExistingRecords, as in the other
                        ' list layouts.
                        Case wfField.Fn(Schema.WorkFlowWorkCenterAssociation.Fields.GUID)
                            visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' Optional_Stop and WorkCenterGUID are the only two columns this list
                        ' shows, both editable.
                        Case wfField.Fn(Schema.WorkFlowWorkCenterAssociation.Fields.Optional_Stop)
                            visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                        Case wfField.Fn(Schema.WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID)
                            visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                        ' PositionInTimeFrame is hidden through the boolean helper rather than the
                        ' enum constant, yet it stays editable.
                        Case wfField.Fn(Schema.WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame)
                            visibility = FillVisibleBooleanToEnum(False)
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                        ' Any column not named above, including columns later added to the schema,
                        ' is hidden but editable.
                        Case Else
                            visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End Select
                    ' One call per column, made after both flags are settled; each field is
                    ' labelled with the schema's TableName, not TableOrViewName.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, [readonly], wfField.TableName, visibility)
                Next
                displaySchema.DisplayTable.TableName = wfField.TableName
            End Sub

        End Class
        ''' <summary>
        ''' Display definitions for workflow custom fields, where both layouts apply the same GUID
        ''' rule.
        ''' </summary>
        Public Class WorkFlowCustomField
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Key constants follow the ClassName-plus-suffix pattern, for example
            ''' "WorkFlowCustomField.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "WorkFlowCustomField"
            Public Const List As String = "WorkFlowCustomField.List"
            Public Const InsertUpdate As String = "WorkFlowCustomField.InsertUpdate"


            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Override required by DisplayClassBase; it forwards to the dispatcher below.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkFlowCustomFields(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' This dispatcher has no Case Else. A key other than List or InsertUpdate leaves
            ''' SourceSchema set and adds no fields, and no exception is raised here.
            ''' </summary>
            Private Sub Fill_WorkFlowCustomFields(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.WorkFlowCustomField()

                Select Case displayKey
                    Case List
                        Fill_WorkFlowCustomFields_List(displaySchema, displayKey)

                    Case InsertUpdate
                        Fill_WorkFlowCustomFields_InsertUpdate(displaySchema, displayKey)

                End Select
            End Sub

            ''' <summary>
            ''' The List layout here is built exactly like the InsertUpdate layout below, so the two
            ''' produce identical field settings.
            ''' </summary>
            Private Sub Fill_WorkFlowCustomFields_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfCustomField As New Schema.WorkFlowCustomField()

                For Each col As Unique.Utilities.DBField In wfCustomField.DBFields
                    ' Only the column whose PermName is "GUID" is locked and hidden; the others
                    ' are shown and editable.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), wfCustomField.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = wfCustomField.TableName
            End Sub
            ''' <summary>
            ''' Same loop and flags as the List filler above. A change meant for both layouts must
            ''' be made in both methods.
            ''' </summary>
            Private Sub Fill_WorkFlowCustomFields_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfCustomField As New Schema.WorkFlowCustomField()

                For Each col As Unique.Utilities.DBField In wfCustomField.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), wfCustomField.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
                Next

                ' The label comes from TableName of the same local instance the fields came from.
                displaySchema.DisplayTable.TableName = wfCustomField.TableName
            End Sub

        End Class

        ''' <summary>
        ''' Display definitions for field associations. Its List layout is opt-out: every column not
        ''' explicitly hidden is shown.
        ''' </summary>
        Public Class WorkFlowFieldAssociation
            Inherits Interfaces.DisplayClassBase
            Friend Const ClassName As String = "WorkFlowFieldAssociation"
            Public Const List As String = "WorkFlowFieldAssociation.List"
            Public Const InsertUpdate As String = "WorkFlowFieldAssociation.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkFlowFieldAssociation(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Unmatched keys go to ThrowDisplayItemClassNotFoundException, as in the time-frame
            ''' and work-center association dispatchers.
            ''' </summary>
            Private Sub Fill_WorkFlowFieldAssociation(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.WorkFlowFieldAssociation()

                Select Case displayKey
                    Case InsertUpdate
                        Fill_WorkFlowFieldAssociation_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_WorkFlowFieldAssociation_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Insert/update walks DBFields and labels fields with TableName, applying the
            ''' name-based GUID rule.
            ''' </summary>
            Private Sub Fill_WorkFlowFieldAssociation_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfField As Schema.WorkFlowFieldAssociation = New Schema.WorkFlowFieldAssociation()

                For Each col As Unique.Utilities.DBField In wfField.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), wfField.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
                Next
                displaySchema.DisplayTable.TableName = wfField.TableName
            End Sub

            ''' <summary>
            ''' Stores its own instance in SourceSchema and reads DataFields and TableOrViewName
            ''' through it, unlike the insert/update filler.
            ''' </summary>
            Private Sub Fill_WorkFlowFieldAssociation_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfField As Schema.WorkFlowFieldAssociation = New Schema.WorkFlowFieldAssociation

                displaySchema.SourceSchema = wfField
                ' Captured once, so the per-field calls and the final DisplayTable.TableName use
                ' the same table or view name.
                Dim tableName = displaySchema.SourceSchema.TableOrViewName
                Dim visibility As Schema.BaseDisplayCustomization.Visibility
                Dim [readonly] As Schema.BaseDisplayCustomization.IsReadonly

                ' Both flag variables are assigned in every branch before use, so each column
                ' starts fresh.
                For Each col As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Select Case col.NameInView
                        ' The primary key is hidden and marked ForExistingRecords.
                        Case wfField.Fn(Schema.WorkFlowFieldAssociation.Fields.GUID)
                            visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' The work-center association key is hidden like GUID but is left Editable
                        ' rather than ForExistingRecords.
                        Case wfField.Fn(Schema.WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID)
                            visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                        ' Position is hidden through the boolean helper and stays editable.
                        Case wfField.Fn(Schema.WorkFlowFieldAssociation.Fields.Position)
                            visibility = FillVisibleBooleanToEnum(False)
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                        ' The default branch shows and enables every remaining column. This is the
                        ' reverse of the work-center association list, whose default hides
                        ' columns.
                        Case Else
                            visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                    End Select
                    ' Passes the captured tableName rather than TableName, so list fields carry
                    ' the view name where one exists.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, [readonly], tableName, visibility)

                Next

                displaySchema.DisplayTable.TableName = tableName
            End Sub

        End Class
        ''' <summary>
        ''' Component associations use the same layout rules as field associations, column for
        ''' column, against the component schema and its field enum.
        ''' </summary>
        Public Class WorkFlowComponentAssociation
            Inherits Interfaces.DisplayClassBase
            Friend Const ClassName As String = "WorkFlowComponentAssociation"
            Public Const List As String = "WorkFlowComponentAssociation.List"
            ''' <summary>
            ''' Key strings are compared by value in the dispatcher, so renaming one changes which
            ''' displayKey callers must pass.
            ''' </summary>
            Public Const InsertUpdate As String = "WorkFlowComponentAssociation.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkFlowComponentAssociation(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets SourceSchema to a component schema, then routes by key; unmatched keys go to
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_WorkFlowComponentAssociation(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.WorkFlowComponentAssociation()

                Select Case displayKey
                    Case InsertUpdate
                        Fill_WorkFlowComponentAssociation_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_WorkFlowComponentAssociation_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            Private Sub Fill_WorkFlowComponentAssociation_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfCompoment As Schema.WorkFlowComponentAssociation = New Schema.WorkFlowComponentAssociation()

                For Each col As Unique.Utilities.DBField In wfCompoment.DBFields
                    ' Insert/update keeps every column; only the one with PermName "GUID" is
                    ' locked and hidden.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), wfCompoment.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
                Next
                displaySchema.DisplayTable.TableName = wfCompoment.TableName
            End Sub

            Private Sub Fill_WorkFlowComponentAssociation_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfCompoment As Schema.WorkFlowComponentAssociation = New Schema.WorkFlowComponentAssociation

                displaySchema.SourceSchema = wfCompoment
                ' Read once from SourceSchema just after it is set, and reused for every field and
                ' for the DisplayTable label.
                Dim tableName = displaySchema.SourceSchema.TableOrViewName
                Dim visibility As Schema.BaseDisplayCustomization.Visibility
                Dim [readonly] As Schema.BaseDisplayCustomization.IsReadonly

                For Each col As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Select Case col.NameInView
                        ' GUID is hidden and ForExistingRecords; WorkFlowWorkCenterAssocGUID and
                        ' Position below are hidden but editable.
                        Case wfCompoment.Fn(Schema.WorkFlowComponentAssociation.Fields.GUID)
                            visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        Case wfCompoment.Fn(Schema.WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID)
                            visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                        Case wfCompoment.Fn(Schema.WorkFlowComponentAssociation.Fields.Position)
                            visibility = FillVisibleBooleanToEnum(False)
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                        ' Everything else, for example a data column added later, becomes visible
                        ' and editable by default.
                        Case Else
                            visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            [readonly] = Schema.BaseDisplayCustomization.IsReadonly.Editable

                    End Select
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, [readonly], tableName, visibility)

                Next

                ' Same value the fields were given, keeping the table label consistent with its
                ' columns.
                displaySchema.DisplayTable.TableName = tableName
            End Sub

        End Class
        ''' <summary>
        ''' Display definitions for custom drop-down values. The List layout also hides the owning
        ''' custom-field key, in addition to GUID.
        ''' </summary>
        Public Class WorkFlowCustomDropDownValues
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' The name returned through DisplayClassName and FriendlyName; the key constants below
            ''' carry it as their prefix.
            ''' </summary>
            Friend Const ClassName As String = "WorkFlowCustomDropDownValues"
            Public Const List As String = "WorkFlowCustomDropDownValues.List"
            Public Const InsertUpdate As String = "WorkFlowCustomDropDownValues.InsertUpdate"


            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkFlowCustomDropDownValues(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Like the custom-field dispatcher, there is no Case Else, so an unknown key adds no
            ''' fields and raises nothing here.
            ''' </summary>
            Private Sub Fill_WorkFlowCustomDropDownValues(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.WorkFlowCustomDropDownValues()

                Select Case displayKey
                    Case List
                        Fill_WorkFlowCustomDropDownValues_List(displaySchema, displayKey)

                    Case InsertUpdate
                        Fill_WorkFlowCustomDropDownValues_InsertUpdate(displaySchema, displayKey)

                End Select
            End Sub

            ''' <summary>
            ''' Walks DBFields and labels with TableName, but singles out one extra column before
            ''' falling back to the GUID rule.
            ''' </summary>
            Private Sub Fill_WorkFlowCustomDropDownValues_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfDropDownValues As New Schema.WorkFlowCustomDropDownValues()

                For Each col As Unique.Utilities.DBField In wfDropDownValues.DBFields
                    ' Matches PermName against an enum member's name via ToString. For example,
                    ' Fields.CustomField_GUID becomes "CustomField_GUID", so renaming the enum
                    ' member changes which column matches.
                    Select Case col.PermName
                        Case Schema.WorkFlowCustomDropDownValues.Fields.CustomField_GUID.ToString
                            ' The custom-field key is hidden yet left editable, unlike GUID, which
                            ' is also locked.
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, col, Schema.BaseDisplayCustomization.IsReadonly.Editable, wfDropDownValues.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                        Case Else
                            ' All other columns use the literal "GUID" test: that column is locked
                            ' and hidden, and the rest are shown and editable.
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), wfDropDownValues.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
                    End Select

                Next

                displaySchema.DisplayTable.TableName = wfDropDownValues.TableName
            End Sub
            ''' <summary>
            ''' The insert/update filler has no CustomField_GUID case, so that column is visible and
            ''' editable here, whereas List hides it.
            ''' </summary>
            Private Sub Fill_WorkFlowCustomDropDownValues_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim wfDropDownValues As New Schema.WorkFlowCustomDropDownValues()

                For Each col As Unique.Utilities.DBField In wfDropDownValues.DBFields
                    ' The same PermName test as the List fallback branch.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), wfDropDownValues.TableName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = wfDropDownValues.TableName
            End Sub
        End Class

        Partial Public Class WorkCenter
            Inherits Interfaces.DisplayClassBase
            ''' <summary>
            ''' Key constants use the "WorkCenter." prefix and are matched by value in the
            ''' dispatcher.
            ''' </summary>
            Friend Const ClassName As String = "WorkCenter"
            Public Const List As String = "WorkCenter.List"
            Public Const InsertUpdate As String = "WorkCenter.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Forwards to the dispatcher, which chooses the List or InsertUpdate layout.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkCenter(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Unlike the custom-field and drop-down dispatchers, an unmatched key here goes to
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_WorkCenter(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.WorkCenter()

                Select Case displayKey
                    Case List
                        Fill_WorkCenter_List(displaySchema, displayKey)

                    Case InsertUpdate
                        Fill_WorkCenter_InsertUpdate(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds the list from two named columns only, fetched through the schema's default
            ''' indexer by field enum. No other work-center column is added to the DisplayTable.
            ''' </summary>
            Private Sub Fill_WorkCenter_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim field As New Schema.WorkCenter()
                Dim vw As Unique.Utilities.DBFieldCollection = field.DBFields
                ' GUID is passed hidden and ForExistingRecords, matching how other list layouts
                ' treat the key.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field(Schema.WorkCenter.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, field.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                ' Work_Center_Name is the one visible and editable column in this list.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field(Schema.WorkCenter.Fields.Work_Center_Name), Schema.BaseDisplayCustomization.IsReadonly.Editable, field.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' Labels the table with TableName of the same instance the two fields were taken
                ' from.
                displaySchema.DisplayTable.TableName = field.TableName
            End Sub

        End Class

    End Class

End Namespace
