' Turns a display key for number plans into a field layout inside a DisplaySchemaData.
' FillDisplaySchema forwards to Fill_DialingPlan, which first sets NumberPlanMain as the source
' schema and then picks one of three builders by key. Each builder adds fields to the display
' table through the inherited Fill__SingleField and names the table. The two list builders also
' turn on DISTINCT and SkipFillSchema, and the List builder swaps in the by-site-and-switch view
' and limits rows by site. Nothing is kept between calls, because every builder creates its own
' schema or view object.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Defaults


Namespace Display
Partial Public Class Keys
    ''' <summary>
    ''' Display definitions for number plans, with three keys: an edit form, a site-limited list and
    ''' a basic list.
    ''' </summary>
    Public Class NumberPlan
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' ClassName is returned by DisplayClassName and, through it, by FriendlyName. It also
        ''' prefixes every key, so InsertUpdate resolves to "NumberPlan.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "NumberPlan"

        ''' <summary>
        ''' These keys are constants, so they can serve as Case labels in Fill_DialingPlan. A
        ''' caller's key must equal one of these three strings, or the dispatcher falls through to
        ''' Case Else.
        ''' </summary>
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        ''' <summary>
        ''' List resolves to "NumberPlan.List" and selects the site-limited view layout rather than
        ''' the NumberPlanMain table.
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        ''' <summary>
        ''' Resolves to "NumberPlan.ListBasic"; all three keys change if ClassName changes.
        ''' </summary>
        Public Const ListBasic As String = ClassName & ".ListBasic"
        ''' <summary>
        ''' FriendlyName adds no text of its own: it returns DisplayClassName, so both give
        ''' "NumberPlan".
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName As String
            Get
                ' If DisplayClassName changes, FriendlyName follows it.
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' The name comes from the same ClassName constant that builds the three keys.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' No description is supplied, so callers get an empty string, not Nothing.
        ''' </summary>
        Public Overrides ReadOnly Property Description As String
            Get
                ' String.Empty is returned on every call.
                Return String.Empty
            End Get
        End Property
        ''' <summary>
        ''' This is the only public entry point; displayKey is passed through unchanged to the
        ''' dispatcher.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            ' All three layouts and the unknown-key case are handled inside Fill_DialingPlan.
            Fill_DialingPlan(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' NumberPlanMain is the default source. The List method replaces it with the
        ''' by-site-and-switch view. Unknown keys throw.
        ''' </summary>
        Private Sub Fill_DialingPlan(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            ' InsertUpdate never assigns SourceSchema itself, so it depends on this line. List and
            ' ListBasic overwrite it with their own object. For an unknown key, the schema keeps
            ' this source when the throw happens.
            displaySchema.SourceSchema = New NumberPlanMain()
            ' In VB, a Nothing string compares as empty, so a Nothing or empty key matches no Case
            ' and reaches Case Else.
            Select Case displayKey
                Case InsertUpdate
                    Fill_DialingPlan_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_DialingPlan_List(displaySchema, displayKey)
                Case ListBasic
                    Fill_DialingPlan_ListBasic(displaySchema, displayKey)
                Case Else
                    ' Any key other than the three constants is passed to the inherited helper.
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select


        End Sub
        ''' <summary>
        ''' Edit form: every NumberPlanMain field except those whose view name contains "Convert".
        ''' GUID is hidden and read-only; every other field is shown and editable.
        ''' </summary>
        Private Sub Fill_DialingPlan_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            ' This is a separate NumberPlanMain instance from the one set as SourceSchema, used
            ' only to enumerate fields and read the table name.
            Dim numberPlanSchema As New NumberPlanMain
            ' Fields are added in the order this collection enumerates them, so that order decides
            ' the order they reach the display table.
            Dim dbFields As Unique.Utilities.DBFieldCollection = numberPlanSchema.DBFields
            ' For example, a field whose view name contains "Convert" is skipped. The GUID field
            ' is added read-only and hidden, and every other field is added editable and visible.
            For Each dbField As Unique.Utilities.DBField In dbFields
                ' String.Contains is case-sensitive, so only the exact text "Convert" drops a
                ' field.
                If Not dbField.NameInView.Contains("Convert") Then
                    ' The literal "GUID" must equal the key field's PermName, or the key would
                    ' become visible and editable.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, FillReadOnlyBooleanToEnum(dbField.PermName = "GUID"), numberPlanSchema.TableName, FillVisibleBooleanToEnum(dbField.PermName <> "GUID"))
                End If
            Next
            ' The table is named after all fields are added, using the same TableName passed as
            ' each field's table argument.
            displaySchema.DisplayTable.TableName = numberPlanSchema.TableName
        End Sub

        ''' <summary>
        ''' Plan list read from the by-site-and-switch view. Every column is read-only for existing
        ''' records, and only GUID is hidden.
        ''' </summary>
        Private Sub Fill_DialingPlan_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            ' This view object replaces the NumberPlanMain source set by the dispatcher, so the
            ' list reads from the view.
            Dim numberPlanViewBySiteSwitch As New Schema.View.NumberPlanBySiteAndSwitch
            ' The assignment must come before the fields below, because they are taken from this
            ' view.
            displaySchema.SourceSchema = numberPlanViewBySiteSwitch

            ' ViewFieldItem maps a NumberPlanMain field to its column in the view. GUID is added
            ' first, hidden but still part of the display table.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.GUID), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.FalseValue)
            ' The visible columns follow in the order of these calls.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Number_Plan_Name), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Number_Plan_Type), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Dial_Length), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            ' Area_Code is added before the site and switch columns, which appear in the middle of
            ' the list.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Area_Code), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            ' Site and switch come from the view's additional fields, not from NumberPlanMain
            ' fields.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.AdditionalViewFieldItem(View.NumberPlanBySiteAndSwitch.AdditionalFields.SiteGUID), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            ' SwitchGUID, like SiteGUID, is shown as a visible, read-only-for-existing-records
            ' column.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.AdditionalViewFieldItem(View.NumberPlanBySiteAndSwitch.AdditionalFields.SwitchGUID), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            ' From here on, the table fields run in the same order as in ListBasic.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Country_Code), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Directory_Number_Mask), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.DSN_Exchange), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Months_Before_Reuse), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Official), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Cairs_Prefix), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Switch_Prefix), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)
            ' Base_Digits is the last field added for this key.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanViewBySiteSwitch.ViewFieldItem(NumberPlanMain.Fields.Base_Digits), IsReadonly.ForExistingRecords, numberPlanViewBySiteSwitch.ViewName, Visibility.TrueValue)

            ' Duplicate rows returned by the view are collapsed by DISTINCT. ListBasic sets the
            ' same two flags, so keep them matched.
            displaySchema.UseDistinctKeyword = True
            ' InsertUpdate sets neither flag, so it keeps whatever defaults DisplaySchemaData has.
            displaySchema.SkipFillSchema = True
            ' Here the table name is the view name, matching the table argument given for every
            ' field above.
            displaySchema.DisplayTable.TableName = numberPlanViewBySiteSwitch.ViewName
            ' Rows are limited by the same SiteGUID view field that is shown as a column above.
            displaySchema.SetLimitBySite(numberPlanViewBySiteSwitch.AdditionalViewFieldItem(View.NumberPlanBySiteAndSwitch.AdditionalFields.SiteGUID), False, True)
        End Sub

        ''' <summary>
        ''' Basic list read straight from the NumberPlanMain table with no site limit. It has no
        ''' site or switch columns and adds Interface_911_Prefix, which the List key does not show.
        ''' </summary>
        Private Sub Fill_DialingPlan_ListBasic(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            ' A new NumberPlanMain replaces the dispatcher's instance as source; its fields are
            ' read through its indexer rather than ViewFieldItem.
            Dim numberPlanSchema As New NumberPlanMain
            displaySchema.SourceSchema = numberPlanSchema

            ' GUID is added first and hidden, the same as in List, but read from the table rather
            ' than the view.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.GUID), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.FalseValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Number_Plan_Name), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Number_Plan_Type), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Dial_Length), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Area_Code), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            ' Country_Code follows Area_Code directly here, because this layout has no site or
            ' switch columns between them.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Country_Code), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Directory_Number_Mask), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.DSN_Exchange), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Months_Before_Reuse), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Official), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Cairs_Prefix), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Switch_Prefix), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Base_Digits), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)
            ' Interface_911_Prefix is added last, after Base_Digits.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, numberPlanSchema(NumberPlanMain.Fields.Interface_911_Prefix), IsReadonly.ForExistingRecords, numberPlanSchema.TableName, Visibility.TrueValue)


            ' Both list builders set these two flags together.
            displaySchema.UseDistinctKeyword = True
            displaySchema.SkipFillSchema = True
            ' The table name is the NumberPlanMain table name, consistent with the table argument
            ' passed for each field above.
            displaySchema.DisplayTable.TableName = numberPlanSchema.TableName
        End Sub

    End Class
End Class
End Namespace
