' Builds the field layout of display tables for terminal connections, terminal frames, terminal
' blocks, connection paths and user activity log entries. Each class answers to a display key:
' FillDisplaySchema hands the key to a private dispatcher, which picks a List or InsertUpdate
' builder. Each builder first assigns displaySchema.SourceSchema to a table or view schema. It
' then walks that schema's fields and passes each one to Fill__SingleField with a read-only mode
' and a visibility chosen per field. It finishes by naming DisplayTable after the table or view.
' Some dispatchers assign SourceSchema before the builder runs, so that value remains whenever the
' chosen builder does not replace it.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization

Namespace Display
    Partial Public Class Keys
        Partial Public Class TerminalConnection
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Lays out the connection list from the TerminalConnectionList view. The view schema
            ''' is stored as SourceSchema before the loop, so the schema and the rows added to
            ''' DisplayTable come from the same view.
            ''' </summary>
            Private Sub Fill_TerminalConnection_ListByConnection(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim viewSchema As New TerminalConnectionList
                displaySchema.SourceSchema = viewSchema

                Dim col As DBFieldCollection = viewSchema.ViewFields

                For Each eachField As DBField In col
                    Dim fieldName As String = eachField.NameInView
                    Dim visible As BaseDisplayCustomization.Visibility
                    ' Fields are matched on NameInView here, while the other list builders in this
                    ' document match on PermName; a field is recognised only if its view name
                    ' equals the Fn result for that enum member.
                    Select Case fieldName
                        Case viewSchema.Fn(TerminalConnectionList.Fields.GUID), viewSchema.Fn(TerminalConnectionList.Fields.ConnectionGUID)
                            ' Both identifier columns stay hidden, and every other view column is
                            ' shown; for example, a view of five fields where two are these
                            ' identifiers yields three visible columns.
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                    End Select
                    ' Every column, hidden or shown, gets the same ForExistingRecords read-only
                    ' mode, so visibility is the only setting that varies across this list.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, eachField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, visible)
                Next

                ' DisplayTable is named after the view, not the base table, matching the source
                ' passed to each field.
                displaySchema.DisplayTable.TableName = viewSchema.ViewName
            End Sub


            ''' <summary>
            ''' Lays out the insert/update form straight from the TerminalConnection table schema
            ''' and its DBFields, not from a view.
            ''' </summary>
            Private Sub Fill_TerminalConnection_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schema As New Schema.TerminalConnection
                displaySchema.SourceSchema = schema
                Dim col As DBFieldCollection = schema.DBFields
                For Each eachField As DBField In col
                    ' The GUID test is an exact, case-sensitive string comparison on PermName. A
                    ' field named GUID passes True to the read-only converter and False to the
                    ' visibility converter. Any other field, such as a name column, passes False
                    ' and True, so it becomes an editable, visible column.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, eachField, FillReadOnlyBooleanToEnum(eachField.PermName = "GUID"), schema.TableName, FillVisibleBooleanToEnum(eachField.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = schema.TableName
            End Sub

        End Class


        ''' <summary>
        ''' Display definition for terminal frames, with a list layout and an insert/update layout
        ''' chosen by display key.
        ''' </summary>
        Public Class TerminalFrame
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Returned by DisplayClassName and, through it, by FriendlyName, so all three share
            ''' one value.
            ''' </summary>
            Friend Const ClassName As String = "TerminalFrame"
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Description is empty for this class, as it is for every class in this document.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Entry point called with a display key; all the work goes through the
            ''' Fill_TerminalFrame dispatcher.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_TerminalFrame(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region " Display Methods "

            ''' <summary>
            ''' Display keys compared against displayKey in the dispatcher; a caller must pass one
            ''' of these exact strings to get a layout.
            ''' </summary>
            Public Const List As String = "TerminalFrame.List"
            Public Const InsertUpdate As String = "TerminalFrame.InsertUpdate"

            ''' <summary>
            ''' Routes by key. Unlike the user activity log dispatchers, an unknown key is not
            ''' ignored here; it goes to ThrowDisplayItemClassNotFoundException, and no fields are
            ''' added.
            ''' </summary>
            Private Sub Fill_TerminalFrame(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case TerminalFrame.List
                        Fill_TerminalFrame_List(displaySchema, displayKey)
                    Case TerminalFrame.InsertUpdate
                        Fill_TerminalFrame_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Lays out the frame list from the TerminalFrameList view, with per-field rules for
            ''' three known columns.
            ''' </summary>
            Private Sub Fill_TerminalFrame_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schema As New View.TerminalFrameList
                displaySchema.SourceSchema = schema
                Dim col As DBFieldCollection = schema.ViewFields
                For Each eachField As DBField In col
                    Dim permname As String = eachField.PermName
                    Dim visible As BaseDisplayCustomization.Visibility
                    Dim [readOnly] As BaseDisplayCustomization.IsReadonly
                    ' Matching is on PermName against the Fn name of each enum member. Frame name
                    ' and terminal GUID are visible and editable, while the row GUID is hidden and
                    ' locked for existing records.
                    Select Case permname
                        Case schema.Fn(View.TerminalFrameList.Fields.Frame_Name)
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                        Case schema.Fn(View.TerminalFrameList.Fields.GUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case schema.Fn(View.TerminalFrameList.Fields.TerminalGUID)
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                        Case Else
                            ' Any view column not named above is hidden but left editable, so
                            ' adding a column to the view keeps it out of sight until a Case is
                            ' written for it.
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    ' The table or view name is read back from displaySchema.SourceSchema, which
                    ' this method set to the TerminalFrameList view just above.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, eachField, [readOnly], displaySchema.SourceSchema.TableOrViewName, visible)
                Next

                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName


            End Sub

            ''' <summary>
            ''' Insert/update layout built from the TerminalFrame table's DBFields, using the same
            ''' GUID-only rule as the connection form: the GUID field is hidden and read-only, and
            ''' every other field is visible.
            ''' </summary>
            Private Sub Fill_TerminalFrame_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schema As New Schema.TerminalFrame()
                displaySchema.SourceSchema = schema

                Dim col As DBFieldCollection = schema.DBFields
                For Each eachField As DBField In col
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, eachField, FillReadOnlyBooleanToEnum(eachField.PermName = "GUID"), schema.TableName, FillVisibleBooleanToEnum(eachField.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = schema.TableName
            End Sub

#End Region

        End Class

        ''' <summary>
        ''' Display definition for terminal blocks; the list reads a frame usage view, while
        ''' insert/update works on the TerminalRowBlockPin table.
        ''' </summary>
        Public Class TerminalBlock
            Inherits Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "TerminalBlock"
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_TerminalBlock(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region " Display Methods "

            Public Const List As String = "TerminalBlock.List"
            Public Const InsertUpdate As String = "TerminalBlock.InsertUpdate"

            ''' <summary>
            ''' Dispatcher that sets SourceSchema to a TerminalRowBlockPin schema before routing,
            ''' then throws through ThrowDisplayItemClassNotFoundException for an unknown key.
            ''' </summary>
            Private Sub Fill_TerminalBlock(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                ' This assignment happens before the Select, so it is what SourceSchema holds
                ' after the insert/update builder, which never sets SourceSchema itself. The list
                ' builder replaces it with the usage view.
                displaySchema.SourceSchema = New Schema.TerminalRowBlockPin
                Select Case displayKey
                    Case TerminalBlock.List
                        Fill_TerminalBlock_List(displaySchema, displayKey)
                    Case TerminalBlock.InsertUpdate
                        Fill_TerminalBlock_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Lays out the block list from the TerminalFrameUsage view and sorts its columns into
            ''' four groups.
            ''' </summary>
            Private Sub Fill_TerminalBlock_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schema As New View.TerminalFrameUsage
                displaySchema.SourceSchema = schema
                Dim col As DBFieldCollection = schema.ViewFields
                For Each eachField As DBField In col
                    Dim permname As String = eachField.PermName
                    Dim visible As BaseDisplayCustomization.Visibility
                    Dim [readOnly] As BaseDisplayCustomization.IsReadonly
                    Select Case permname
                        ' Row and connection identifiers are hidden and locked once a record
                        ' exists.
                        Case schema.Fn(View.TerminalFrameUsage.Fields.GUID), schema.Fn(View.TerminalFrameUsage.Fields.ConnectionGUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case schema.Fn(View.TerminalFrameUsage.Fields.FrameGUID), schema.Fn(View.TerminalFrameUsage.Fields.BuildingGUID), schema.Fn(View.TerminalFrameUsage.Fields.TerminalGUID)
                            ' Frame, building and terminal GUIDs are hidden but stay editable,
                            ' unlike the row identifiers above.
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable

                            'changes for TOR-200 
                        Case schema.Fn(View.TerminalFrameUsage.Fields.Connection_Name), schema.Fn(View.TerminalFrameUsage.Fields.Ending_Path), schema.Fn(View.TerminalFrameUsage.Fields.Ending_Pin_In_Connection), schema.Fn(View.TerminalFrameUsage.Fields.Pins_Used_In_Connection), schema.Fn(View.TerminalFrameUsage.Fields.Starting_Path), schema.Fn(View.TerminalFrameUsage.Fields.Starting_Pin_In_Connection)
                            ' The connection name, path, pin and pin-count columns are shown but
                            ' locked for existing records.
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            'changes complete
                        Case Else
                            ' Every remaining view column is visible and editable, so a new view
                            ' column appears as an editable column unless a Case above claims it.
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    ' The source name comes from the usage view stored in SourceSchema at the top
                    ' of this method, not from the TerminalRowBlockPin set by the dispatcher.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, eachField, [readOnly], displaySchema.SourceSchema.TableOrViewName, visible)
                Next

                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName


            End Sub

            ''' <summary>
            ''' Builds from a new TerminalRowBlockPin instance but leaves SourceSchema as the
            ''' dispatcher set it, so calling this method directly skips that assignment.
            ''' </summary>
            Private Sub Fill_TerminalBlock_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schema As New Schema.TerminalRowBlockPin()

                Dim col As DBFieldCollection = schema.DBFields
                For Each eachField As DBField In col
                    ' The same GUID rule applies: only the field whose PermName is exactly GUID is
                    ' hidden and read-only, while pin and block columns are visible.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, eachField, FillReadOnlyBooleanToEnum(eachField.PermName = "GUID"), schema.TableName, FillVisibleBooleanToEnum(eachField.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = schema.TableName
            End Sub

#End Region

        End Class

        ''' <summary>
        ''' Display class with its own name and a List key that has no dispatcher of its own; every
        ''' key is handed to Fill_TerminalConnectionPath.
        ''' </summary>
        Public Class TerminalAppearance
            Inherits Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "TerminalAppearance"
            ''' <summary>
            ''' The only key declared here; FillDisplaySchema does not compare displayKey against it
            ''' before delegating.
            ''' </summary>
            Public Const List As String = "TerminalAppearance.List"
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The display key is passed through unchanged, so Fill_TerminalConnectionPath must
            ''' accept whatever keys reach this class.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)

                Fill_TerminalConnectionPath(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Connection path display class whose whole layout work is done by
        ''' Fill_TerminalConnectionPath.
        ''' </summary>
        Public Class TerminalConnectionPath
            Inherits Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "TerminalConnectionPath"
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Delegates with the caller's key, the same call made by TerminalAppearance and
            ''' FrameConnectionPath.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)

                Fill_TerminalConnectionPath(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region " Display Methods "

            ''' <summary>
            ''' Keys for the list and insert/update layouts; they are only declared here, and any
            ''' matching happens inside Fill_TerminalConnectionPath.
            ''' </summary>
            Public Const List As String = "TerminalConnectionPath.List"
            Public Const InsertUpdate As String = "TerminalConnectionPath.InsertUpdate"

#End Region

        End Class

        ''' <summary>
        ''' Frame-level connection path display class, which shares Fill_TerminalConnectionPath with
        ''' the two classes above.
        ''' </summary>
        Public Class FrameConnectionPath
            Inherits Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "FrameConnectionPath"
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Delegates without checking the key, so it gets whatever that shared method produces
            ''' for FrameConnectionPath.List.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)

                Fill_TerminalConnectionPath(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region " Display Methods "

            ''' <summary>
            ''' The only key declared for this class.
            ''' </summary>
            Public Const List As String = "FrameConnectionPath.List"

#End Region

        End Class

        ''' <summary>
        ''' Display definition for the model-state records attached to a user activity log entry;
        ''' only an insert/update layout exists.
        ''' </summary>
        Public Class UserActivityLogModelState
            Inherits Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "UserActivityLogModelState"
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_UserActivityLogModelState(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region " Database - Display Methods "

            Public Const InsertUpdate As String = "UserActivityLogModelState.InsertUpdate"


            ''' <summary>
            ''' SourceSchema is set before the key is checked, so an unrecognised key still leaves
            ''' this schema in place but adds no fields and raises no error.
            ''' </summary>
            Private Sub Fill_UserActivityLogModelState(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.UserActivityLogModelState()
                Select Case displayKey
                    Case UserActivityLogModelState.InsertUpdate
                        Fill_UserActivityLogModelState_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        'skip
                End Select
            End Sub

            ''' <summary>
            ''' Adds exactly two fields, picked by enum member through DBFieldItem instead of
            ''' looping over DBFields, so other table columns never reach the display table.
            ''' </summary>
            Private Sub Fill_UserActivityLogModelState_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObject As New Schema.UserActivityLogModelState()
                Dim col As DBFieldCollection = schemaObject.DBFields
                ' The log link is hidden and locked for existing records.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaObject.DBFieldItem(Schema.UserActivityLogModelState.Fields.LogGUID), IsReadonly.ForExistingRecords, schemaObject.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                ' The hash is shown but also locked for existing records, so it can be entered
                ' only on a new record.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaObject.DBFieldItem(Schema.UserActivityLogModelState.Fields.ModelStateHash), IsReadonly.ForExistingRecords, schemaObject.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                displaySchema.DisplayTable.TableName = schemaObject.TableName
            End Sub

#End Region


        End Class

        ''' <summary>
        ''' Display definition for GUIDs related to an activity log entry, with an insert/update
        ''' layout on the table and a list layout on a record view.
        ''' </summary>
        Public Class UserActivityLogRelatedGuid
            Inherits Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "UserActivityLogRelatedGuid"
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_UserActivityLogRelatedGuid(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region " Display Methods "

            Public Const InsertUpdate As String = "UserActivityLogRelatedGuid.InsertUpdate"
            Public Const List As String = "UserActivityLogRelatedGuid.List"


            ''' <summary>
            ''' Sets the table schema first and then routes by key; an unknown key falls through
            ''' silently, leaving no fields, as in the model-state class.
            ''' </summary>
            Private Sub Fill_UserActivityLogRelatedGuid(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.UserActivityLogRelatedGUID
                Select Case displayKey
                    Case UserActivityLogRelatedGuid.InsertUpdate
                        Fill_UserActivityLogRelatedGuid_InsertUpdate(displaySchema, displayKey)
                    Case UserActivityLogRelatedGuid.List
                        Fill_UserActivityLogRelatedGuid_List(displaySchema, displayKey)
                    Case Else
                End Select
            End Sub

            ''' <summary>
            ''' Two explicit fields, the hidden log GUID and the visible related GUID, both locked
            ''' once the record exists.
            ''' </summary>
            Private Sub Fill_UserActivityLogRelatedGuid_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObject As New Schema.UserActivityLogRelatedGUID()
                Dim col As DBFieldCollection = schemaObject.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaObject.DBFieldItem(Schema.UserActivityLogRelatedGUID.Fields.LogGUID), IsReadonly.ForExistingRecords, schemaObject.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaObject.DBFieldItem(Schema.UserActivityLogRelatedGUID.Fields.RelatedGUID), IsReadonly.ForExistingRecords, schemaObject.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                displaySchema.DisplayTable.TableName = schemaObject.TableName
            End Sub

            ''' <summary>
            ''' The list replaces the dispatcher's SourceSchema with the UserActivityLogRecordList
            ''' view, and every row comes from that view's ViewFields.
            ''' </summary>
            Private Sub Fill_UserActivityLogRelatedGuid_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObject As New Schema.View.UserActivityLogRecordList()
                displaySchema.SourceSchema = schemaObject
                Dim col As DBFieldCollection = schemaObject.ViewFields
                For Each eachField As DBField In col
                    ' Visibility depends only on the field's DataType, not its name. A column
                    ' typed as Guid is hidden, while a text or date column is shown, whatever it
                    ' is called.
                    Dim isFieldInvisible As Boolean = (eachField.DataType Is GetType(Guid)) ' invisible all guid fields
                    Dim visible As BaseDisplayCustomization.Visibility = If(isFieldInvisible, BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Every column is read-only for existing records, so this list never offers
                    ' edits on saved rows.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, eachField, IsReadonly.ForExistingRecords, schemaObject.ViewName, visible)
                Next

                displaySchema.DisplayTable.TableName = schemaObject.ViewName
            End Sub


#End Region
        End Class


        Partial Public Class UserActivityLog
            Inherits Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Shared by DisplayClassName and FriendlyName; the class is partial, so other parts
            ''' may add members that use it.
            ''' </summary>
            Friend Const ClassName As String = "UserActivityLog"
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_UserActivityLog(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region " Display Methods "

            Public Const List As String = "UserActivityLog.List"
            Public Const InsertUpdate As String = "UserActivityLog.InsertUpdate"


            ''' <summary>
            ''' Starts SourceSchema as the UserActivityLog table, which the list builder replaces
            ''' with its view; unknown keys do nothing more.
            ''' </summary>
            Private Sub Fill_UserActivityLog(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.UserActivityLog
                Select Case displayKey
                    Case UserActivityLog.List
                        Fill_UserActivityLog_List(displaySchema, displayKey)
                    Case UserActivityLog.InsertUpdate
                        Fill_UserActivityLog_InsertUpdate(displaySchema, displayKey)
                    Case Else
                End Select
            End Sub

            ''' <summary>
            ''' Lays out the activity log list from UserActivityLogList, adding a fixed, ordered set
            ''' of columns instead of looping, so view columns not named here are left out.
            ''' </summary>
            Private Sub Fill_UserActivityLog_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim schema As New View.UserActivityLogList
                displaySchema.SourceSchema = schema
                Dim col As DBFieldCollection = schema.ViewFields
                ' The row GUID and user GUID come first and are hidden; the nine columns after
                ' them are visible. All eleven are locked for existing records, so the list is
                ' display-only for saved entries.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.UserGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.Action_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.Activity_Date), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.User_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.First_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.Last_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.Name_Or_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.Source), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.WorkOrderNumber), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, schema.ViewFieldItem(View.UserActivityLogList.Fields.Security_Check_Successful), BaseDisplayCustomization.IsReadonly.ForExistingRecords, schema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

                displaySchema.DisplayTable.TableName = schema.ViewName
                ' Of the builders in this document, only this one sets SkipFillSchema, and it does
                ' so after the display table is fully laid out and named.
                displaySchema.SkipFillSchema = True
            End Sub

#End Region

        End Class

    End Class
End Namespace
