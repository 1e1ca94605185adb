' Fills a DisplaySchemaData for several switch, class and script record types, deciding which
' fields a display shows and which it locks. Each nested class inherits DisplayClassBase, and a
' caller invokes FillDisplaySchema with one of that class's public key constants. Most classes
' first set SourceSchema to a new schema object, then route the key through a Select Case to a
' private fill method. Each fill method builds its own schema instance and passes the chosen
' fields to Fill__SingleField with an IsReadonly and usually a Visibility value. Most fill methods
' then copy the table or view name onto DisplayTable. A key that matches no case adds no fields,
' except in SwitchRequest, which throws for it.
Imports Unique.CAIRS.Common.Display.Interfaces


Namespace Display
Partial Public Class Keys
    ''' <summary>
    ''' Display definition backed by Schema.SwitchClassOfRestriction, with one key. The key lists
    ''' every database field, hides the two GUID columns and leaves the rest visible and editable.
    ''' </summary>
    Public Class SwitchClassOfRestriction
        Inherits DisplayClassBase


        ''' <summary>
        ''' Returned through DisplayClassName and FriendlyName, so all three report the same text.
        ''' </summary>
        Friend Const ClassName As String = "SwitchClassOfRestriction"


        ''' <summary>
        ''' The exact string a caller must pass to FillDisplaySchema to get any fields. It is the
        ''' class name plus ".InsertUpdate", even though the constant is named InsertUpdateList.
        ''' </summary>
        Public Const InsertUpdateList As String = "SwitchClassOfRestriction.InsertUpdate"


        ''' <summary>
        ''' An empty description, not Nothing, so callers that read it get a zero-length string.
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
        ''' Delegates straight to the private filler, which does both the source-schema setup and
        ''' the key dispatch.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchClassOfRestriction(displaySchema, displayKey)
        End Sub
        ''' <summary>
        ''' Chains to DisplayClassName and then to ClassName, so the user-facing name is the raw
        ''' class name "SwitchClassOfRestriction".
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_SwitchClassOfRestriction(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchClassOfRestriction
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                ' Select Case compares the whole string. A key with different text or casing falls
                ' through, which leaves SourceSchema set but adds no display fields.
                Case InsertUpdateList
                    Fill_SwitchClassOfRestriction_InsertUpdateList(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' A separate schema instance supplies the field list and the table name, while
        ''' displaySchema.SourceSchema keeps its own instance. Each DBField is mapped to a
        ''' visibility and read-only pair and then added.
        ''' </summary>
        Private Sub Fill_SwitchClassOfRestriction_InsertUpdateList(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.SwitchClassOfRestriction
            ' Fields are added in the order DBFields yields them, so that order becomes the column
            ' order of the display table.
            For Each db As Unique.Utilities.DBField In tbl.DBFields
                Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
                Dim isReadOnly As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
                ' The Case values are computed with tbl.Fn on each pass and compared with
                ' PermName. The first matching Case wins, and unmatched fields take the visible,
                ' editable defaults.
                Select Case db.PermName
                    Case tbl.Fn(Unique.CAIRS.Common.Schema.SwitchClassOfRestriction.Fields.GUID)
                        visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                    ' SwitchGUID is hidden like GUID but kept Editable rather than
                    ' ForExistingRecords. The read-only rule is the only difference between the
                    ' two hidden rows.
                    Case tbl.Fn(Unique.CAIRS.Common.Schema.SwitchClassOfRestriction.Fields.SwitchGUID)
                        visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable

                    ' Every non-key column is shown and editable. A column added to the schema
                    ' later therefore appears automatically with these settings.
                    Case Else
                        visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
                        isReadOnly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
                End Select
                ' The source name passed here is tbl.TableName, so every field is tagged with the
                ' same table the display table is named after below.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, db, isReadOnly, tbl.TableName, visibility)
            Next
            ' Set after the loop, so the table name is applied only once all field rows exist.
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub


    End Class

    ''' <summary>
    ''' Display definition backed by Schema.SwitchLineClassCode, with one insert/update key.
    ''' SwitchGUID is matched by its view name, and any other field is hidden and locked only when
    ''' its PermName is exactly "GUID".
    ''' </summary>
    Public Class SwitchLineClassCode
        Inherits DisplayClassBase


        Friend Const ClassName As String = "SwitchLineClassCode"


        Public Const InsertUpdateList As String = "SwitchLineClassCode.InsertUpdate"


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
        ''' Passes the caller's key through unchanged. Only the InsertUpdateList string reaches the
        ''' field filler.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchLineClassCode(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_SwitchLineClassCode(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchLineClassCode
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                Case InsertUpdateList
                    Fill_SwitchLineClassCode_InsertUpdateList(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Unlike the restriction class, this method uses the boolean-to-enum helpers instead of a
        ''' Select Case for the general case.
        ''' </summary>
        Private Sub Fill_SwitchLineClassCode_InsertUpdateList(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.SwitchLineClassCode
            For Each db As Unique.Utilities.DBField In tbl.DBFields
                ' This test compares NameInView, not PermName, against tbl.Fn. A match is forced
                ' to ForExistingRecords and hidden, and it skips the GUID test in the Else branch.
                If db.NameInView = tbl.Fn(Unique.CAIRS.Common.Schema.SwitchLineClassCode.Fields.SwitchGUID) Then
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, db, Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Else
                    ' For a field whose PermName is "GUID", the read-only helper gets True and the
                    ' visible helper gets False. For any other name, such as "Description", the
                    ' values flip to False and True. Only an exact "GUID" match qualifies.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, db, FillReadOnlyBooleanToEnum(db.PermName = "GUID"), tbl.TableName, FillVisibleBooleanToEnum(db.PermName <> "GUID"))
                End If
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub


    End Class

    ''' <summary>
    ''' Display definition backed by Schema.ClassOfServiceName. Its single key hides and locks the
    ''' GUID column and shows every other column as editable.
    ''' </summary>
    Public Class ClassOfServiceName
        Inherits DisplayClassBase


        Friend Const ClassName As String = "ClassOfServiceName"


        Public Const InsertUpdateList As String = "ClassOfServiceName.InsertUpdate"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_ClassOfServiceName(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_ClassOfServiceName(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.ClassOfServiceName
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                Case InsertUpdateList
                    Fill_ClassOfServiceName_InsertUpdateList(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Uses the same loop-and-select pattern as SwitchClassOfRestriction, with only the GUID
        ''' case.
        ''' </summary>
        Private Sub Fill_ClassOfServiceName_InsertUpdateList(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.ClassOfServiceName
            For Each db As Unique.Utilities.DBField In tbl.DBFields
                Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
                Dim isReadOnly As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
                ' The GUID Case value comes from tbl.Fn, so matching follows the schema's field
                ' naming rather than a literal "GUID" string.
                Select Case db.PermName
                    Case tbl.Fn(Unique.CAIRS.Common.Schema.ClassOfServiceName.Fields.GUID)
                        visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                    Case Else
                        visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
                        isReadOnly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
                End Select
                Fill__SingleField(displaySchema.DisplayTable, displayKey, db, isReadOnly, tbl.TableName, visibility)
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub


    End Class

    ''' <summary>
    ''' Display definition backed by Schema.ClassOfRestrictionName. Its field handling matches
    ''' ClassOfServiceName, applied to a different table.
    ''' </summary>
    Public Class ClassOfRestrictionName
        Inherits DisplayClassBase


        Friend Const ClassName As String = "ClassOfRestrictionName"


        Public Const InsertUpdateList As String = "ClassOfRestrictionName.InsertUpdate"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_ClassOfRestrictionName(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_ClassOfRestrictionName(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.ClassOfRestrictionName
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                Case InsertUpdateList
                    Fill_ClassOfRestrictionName_InsertUpdateList(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Each field of the restriction-name table becomes a display row. Only the GUID field is
        ''' hidden and marked ForExistingRecords.
        ''' </summary>
        Private Sub Fill_ClassOfRestrictionName_InsertUpdateList(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.ClassOfRestrictionName
            For Each db As Unique.Utilities.DBField In tbl.DBFields
                Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
                Dim isReadOnly As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
                Select Case db.PermName
                    Case tbl.Fn(Unique.CAIRS.Common.Schema.ClassOfRestrictionName.Fields.GUID)
                        visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
                        isReadOnly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                    Case Else
                        visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
                        isReadOnly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
                End Select
                Fill__SingleField(displaySchema.DisplayTable, displayKey, db, isReadOnly, tbl.TableName, visibility)
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub


    End Class

    ''' <summary>
    ''' Display definition backed by Schema.SwitchCard. Its single key shows every field except one
    ''' whose PermName is exactly "GUID".
    ''' </summary>
    Public Class SwitchCard
        Inherits DisplayClassBase


        Friend Const ClassName As String = "SwitchCard"


        Public Const InsertUpdateList As String = "SwitchCard.InsertUpdate"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchCard(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_SwitchCard(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchCard
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                Case InsertUpdateList
                    Fill_SwitchCard_InsertUpdateList(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' A field list with no special cases, because the GUID rule is folded into the helper
        ''' calls.
        ''' </summary>
        Private Sub Fill_SwitchCard_InsertUpdateList(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.SwitchCard
            For Each db As Unique.Utilities.DBField In tbl.DBFields
                ' Both flags derive from the same comparison, so one field is hidden and read-only
                ' together. A field named, for example, SwitchGUID is not an exact match and stays
                ' visible and editable.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, db, FillReadOnlyBooleanToEnum(db.PermName = "GUID"), tbl.TableName, FillVisibleBooleanToEnum(db.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub


    End Class

    ''' <summary>
    ''' Display definition backed by Schema.SwitchConnectionKeyDefinition. Its List key adds just
    ''' two fields, both hidden.
    ''' </summary>
    Public Class SwitchConnectionKeyDefinition
        Inherits DisplayClassBase


        Friend Const ClassName As String = "SwitchConnectionKeyDefinition"


        ''' <summary>
        ''' The only key this class handles. Any other string, including an ".InsertUpdate" form,
        ''' adds nothing.
        ''' </summary>
        Public Const List As String = "SwitchConnectionKeyDefinition.List"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchConnectionKeyDefinition(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_SwitchConnectionKeyDefinition(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchConnectionKeyDefinition
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                Case List
                    Fill_SwitchConnectionKeyDefinition_List(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Fields are picked individually through the schema's default indexer with the Fields
        ''' enum, rather than looping, so no other columns reach the display table.
        ''' </summary>
        Private Sub Fill_SwitchConnectionKeyDefinition_List(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.SwitchConnectionKeyDefinition
            ' The GUID row is hidden and marked ForExistingRecords.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Unique.CAIRS.Common.Schema.SwitchConnectionKeyDefinition.Fields.GUID), Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' Description gets the same hidden, ForExistingRecords settings as GUID, so neither of
            ' the two rows is visible.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Unique.CAIRS.Common.Schema.SwitchConnectionKeyDefinition.Fields.Description), Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue)
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub


    End Class

    ''' <summary>
    ''' Display definition backed by the SwitchScriptAssociation view. It has a List key and an
    ''' InsertUpdate key, and both produce an identical field layout.
    ''' </summary>
    Public Class SwitchScriptAssoc
        Inherits DisplayClassBase

        Friend Const ClassName As String = "SwitchScriptAssoc"


        Public Const List As String = "SwitchScriptAssoc.List"


        Public Const InsertUpdate As String = "SwitchScriptAssoc.InsertUpdate"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchScriptAssoc(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_SwitchScriptAssoc(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.View.SwitchScriptAssociation
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                ' Both keys call the same loader. Changing the layout for one key therefore
                ' requires a new method, not an edit to the shared one.
                Case List
                    Fill_SwitchScriptAssociation_Load(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_SwitchScriptAssociation_Load(displaySchema, displayKey)

            End Select
        End Sub

        ''' <summary>
        ''' Builds the rows from named view fields via ViewFieldItem and tags each with ViewName
        ''' rather than a table name. The display table's own name is not changed here.
        ''' </summary>
        Private Sub Fill_SwitchScriptAssociation_Load(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.View.SwitchScriptAssociation

            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchScriptAssociation.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' This and the next two calls omit the visibility argument, so visibility comes from
            ' Fill__SingleField's own handling rather than from an explicit FalseValue.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchScriptAssociation.Fields.ScriptAssocGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName)

            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchScriptAssociation.Fields.Script_Category), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchScriptAssociation.Fields.Script_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName)

            ' WorkOrderRunTime and RunFromWorkCenterGUID are editable but hidden. They are passed
            ' along with the row without being shown.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchScriptAssociation.Fields.WorkOrderRunTime), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchScriptAssociation.Fields.RunFromWorkCenterGUID), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' IsAssigned is the only field that is editable and left without an explicit hidden
            ' flag.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchScriptAssociation.Fields.IsAssigned), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.ViewName)

        End Sub

    End Class

    ''' <summary>
    ''' Two keys on two different sources. List reads the SetMainScriptHistory view, and
    ''' InsertUpdate writes through the SetMainScriptHistoryAssoc table.
    ''' </summary>
    Public Class ScheduledScripts
        Inherits DisplayClassBase


        Friend Const ClassName As String = "ScheduledScripts"


        Public Const List As String = "ScheduledScripts.List"


        Public Const InsertUpdate As String = "ScheduledScripts.InsertUpdate"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_ScheduledScripts(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_ScheduledScripts(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                ' SourceSchema is not set before this dispatch, because each branch sets its own.
                ' An unmatched key therefore leaves SourceSchema as it was.
                Case ScheduledScripts.List
                    Fill_ScheduledScripts_List(displaySchema, displayKey)
                Case ScheduledScripts.InsertUpdate
                    Fill_ScheduledScripts_InsertUpdate(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' SourceSchema must be assigned first, because the calls below read its TableOrViewName
        ''' for every field.
        ''' </summary>
        Private Sub Fill_ScheduledScripts_List(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.View.SetMainScriptHistory
            Dim tbl As New Unique.CAIRS.Common.Schema.View.SetMainScriptHistory

            ' The loop walks ViewFields, not DBFields, since the source here is a view.
            For Each db As Unique.Utilities.DBField In tbl.ViewFields
                ' Start_Date is the only field left Editable. All others are ForExistingRecords.
                If db.NameInView = tbl.Fn(Unique.CAIRS.Common.Schema.View.SetMainScriptHistory.Fields.Start_Date) Then
                    ' Visibility uses Contains, so any PermName with "GUID" anywhere, such as
                    ' "WorkCenterGUID", is hidden. "Start_Date" stays visible. The check is
                    ' ordinal and case-sensitive.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, db, Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not db.PermName.Contains("GUID")))
                Else
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, db, Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not db.PermName.Contains("GUID")))
                End If
            Next
            displaySchema.DisplayTable.TableName = tbl.ViewName
        End Sub

        ''' <summary>
        ''' Mirrors the list method but on the association table. Here only an exact "GUID" PermName
        ''' is hidden and locked, not every name containing GUID.
        ''' </summary>
        Private Sub Fill_ScheduledScripts_InsertUpdate(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.SetMainScriptHistoryAssoc
            Dim tbl As New Unique.CAIRS.Common.Schema.SetMainScriptHistoryAssoc

            For Each db As Unique.Utilities.DBField In tbl.DBFields
                ' The source name comes from SourceSchema.TableOrViewName, assigned just above,
                ' while the display table is named from tbl.TableName.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, db, FillReadOnlyBooleanToEnum(db.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(db.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub
    End Class

    ''' <summary>
    ''' Display definition backed by the SwitchScriptLookup view. Both of its keys share one loader
    ''' that adds every view field.
    ''' </summary>
    Public Class SwitchScriptLookup
        Inherits DisplayClassBase

        Friend Const ClassName As String = "SwitchScriptLookup"


        Public Const List As String = "SwitchScriptLookup.List"


        Public Const InsertUpdate As String = "SwitchScriptLookup.InsertUpdate"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchScriptLookup(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_SwitchScriptLookup(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.View.SwitchScriptLookup
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                ' List and InsertUpdate both produce the same all-fields layout.
                Case List
                    Fill_SwitchScriptLookup_Load(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_SwitchScriptLookup_Load(displaySchema, displayKey)

            End Select
        End Sub

        ''' <summary>
        ''' Adds each view field in ViewFields order as ForExistingRecords, passing no visibility.
        ''' The display table's own name is not changed here.
        ''' </summary>
        Private Sub Fill_SwitchScriptLookup_Load(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Dim tbl As New Unique.CAIRS.Common.Schema.View.SwitchScriptLookup
            For Each db As Unique.Utilities.DBField In tbl.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, db, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName)
            Next
        End Sub

    End Class

    Partial Public Class SwitchRequest
        Inherits DisplayClassBase


        ''' <summary>
        ''' Also feeds DisplayClassName and FriendlyName, as in the other classes.
        ''' </summary>
        Friend Const ClassName As String = "SwitchRequest"


        Public Const List As String = "SwitchRequest.List"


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
        ''' Passes the key on unchanged, so an unknown key reaches the throwing branch below.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchRequest(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ' create the source schema
        Private Sub Fill_SwitchRequest(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
            'first create the source schema
            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchRequest
            'we can also mark it as read only if ness after we create it.
            Select Case displayKey
                Case List
                    Fill_SwitchRequest_List(displaySchema, displayKey)
                ' Unlike every other class here, an unmatched key is reported through
                ' ThrowDisplayItemClassNotFoundException instead of being silently ignored.
                ' SourceSchema has already been set by the time this runs.
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub
    End Class

End Class
End Namespace
