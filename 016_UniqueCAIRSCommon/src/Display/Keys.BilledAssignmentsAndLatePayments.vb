' Describes how billed-assignment items, account reassignment requests and late-payment records
' are shown on screen. Each display class is keyed by strings of the form "ClassName.View", and
' for a key it either returns a display-item object or fills a display schema's DisplayTable with
' one entry per data field, each with a visibility and a read-only setting. The fill path first
' assigns SourceSchema, then calls Keys.Fill__SingleField once per field, and finally renames
' DisplayTable after the source schema. The shared DoDetailsView routines read SourceSchema and
' DisplayTable, so the caller must set both before calling them.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Exceptions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.Lookup
Imports Unique.Utilities
Imports System.ComponentModel

Namespace Display
Partial Public Class Keys

#Region "BilledProduct View"

    Partial Public Class ReassignAccountsRequest
        Inherits DisplayClassBase

#Region " FillDisplaySchema "

        ''' <summary>
        ''' Builds the list view for reassignment requests from a fixed, hand-ordered set of fields
        ''' rather than from a loop over the schema. Every field gets the ForExistingRecords
        ''' read-only setting. Only GUID is hidden.
        ''' </summary>
        Private Sub Fill_ReassignAccountsRequest_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim reassignSchema As New Schema.BilledAssignmentAccountsReassignRequest
            ' SourceSchema is set to the same instance whose fields are added below, so the
            ' display and its source describe one schema object.
            displaySchema.SourceSchema = reassignSchema
            ' GUID is added but hidden, so the row key travels with the display table without
            ' being shown.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' The remaining fields are visible. They are added in the order written here, so
            ' reordering these calls changes the order in which they are added to the display
            ' table.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.Reassign_Parameters), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.Date_time), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.Status), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewChargeType), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewSiteGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewSubscriberGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewOrganizationGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewBillingAccountGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.New_Billing_Start_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.New_Billing_End_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.Records_Processed), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, reassignSchema(Schema.BilledAssignmentAccountsReassignRequest.Fields.Records_Skipped), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, reassignSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            ' The table takes the schema's TableName only after all fields are added, the same
            ' final step the late-payment list fills use.
            displaySchema.DisplayTable.TableName = reassignSchema.TableName
        End Sub


#End Region

    End Class

    Partial Public Class BilledAssignment
        Inherits DisplayClassBase

        ''' <summary>
        ''' Friend constant that DisplayClassName returns, and through it FriendlyName too.
        ''' </summary>
        Friend Const ClassName As String = "BilledAssignment"

        ''' <summary>
        ''' No description is provided for this class, so callers get an empty string.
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
        ''' No class-specific layout here: the base default fill handles every key for this class.
        ''' </summary>
        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' Returns DisplayClassName, which for this class is always the ClassName constant.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Display keys accepted by GetDisplayItemClass. Each is the class name followed by a dot
        ''' and the view name.
        ''' </summary>
        Public Const List As String = "BilledAssignment.List"
        Public Const InsertUpdate As String = "BilledAssignment.InsertUpdate"

        ''' <summary>
        ''' Maps a display key to a new display-item object. A fresh instance is created on every
        ''' call.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                ' An unmatched key falls out of the Select and reaches the base call below instead
                ' of failing here.
                Case Else
            End Select
            ' Keys not handled above, including Nothing or an empty string, are resolved by the
            ' base class.
            Return MyBase.GetDisplayItemClass(displayKey)

        End Function

    End Class

    Partial Public Class BilledAssignmentItemRecurring
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name returned by DisplayClassName and FriendlyName for the recurring-item display class.
        ''' </summary>
        Friend Const ClassName As String = "BilledAssignmentItemRecurring"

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
        ''' Uses the base default fill. The shared DoDetailsView below is the separate path that
        ''' applies this class's own field rules.
        ''' </summary>
        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Const List As String = "BilledAssignmentItemRecurring.List"
        ''' <summary>
        ''' Key for the details list. GetDisplayItemClass maps it to a DisplayListDetails object.
        ''' </summary>
        Public Const ListDetails As String = "BilledAssignmentItemRecurring.ListDetails"
        Public Const InsertUpdate As String = "BilledAssignmentItemRecurring.InsertUpdate"

        ''' <summary>
        ''' Three keys are recognised here: List, InsertUpdate and ListDetails. Any other key is
        ''' passed to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case ListDetails
                    Return New DisplayListDetails
                Case Else
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)

        End Function

        ''' <summary>
        ''' fills the displaySchema for the specified view.
        ''' </summary>
        ''' <param name="displaySchema">A DisplaySchema containing a DisplayTable with or without data</param>
        ''' <param name="displayKey">The displayKey for the View classname</param>
        ''' <param name="skipFillSchema">Pass true to skip the FillDisplaySchema phase, if you've already done that part of the processing.</param>
        Public Overloads Shared Sub DoDetailsView(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal skipFillSchema As Boolean)
            ' SourceSchema and DisplayTable must already be set on displaySchema. Reading
            ' TableOrViewName from a schema that was never assigned would fail here.
            Dim tableOrViewName As String = displaySchema.SourceSchema.TableOrViewName
            Dim displayTable As DataTable = displaySchema.DisplayTable

            Dim vis As Schema.BaseDisplayCustomization.Visibility
            Dim isR As Schema.BaseDisplayCustomization.IsReadonly
            ' This instance is used only for its field-name lookups through Fn. The fields
            ' actually added come from displaySchema.SourceSchema, so a source field is matched
            ' only if its NameInView equals one of these names.
            Dim List As Schema.View.EquipmentServiceAssignedList = New Schema.View.EquipmentServiceAssignedList
            ' Four flag columns are left out of the display entirely: they are never passed to
            ' Fill__SingleField, which is different from being added as hidden. Contains is an
            ' exact, case-sensitive string comparison.
            Dim HiddenFields As List(Of String) = New List(Of String)(New String() {List.Fn(List.Fields.Is_Automatic_Adjustment), List.Fn(List.Fields.Is_Charge_Reimbursable), List.Fn(List.Fields.Is_Service_Type), List.Fn(List.Fields.IsRecurring)})
            Dim R As DBField
            Dim DEF As DBFieldCollection = displaySchema.SourceSchema.DataFields
            ' Fields are visited in the order DataFields yields them. That order decides the order
            ' of the Fill__SingleField calls.
            For Each R In DEF
                ' For example, a source field whose NameInView equals the IsRecurring name is
                ' skipped and never appears in the display table.
                If HiddenFields.Contains(R.NameInView) Then
                    Continue For

                Else
                    Select Case R.NameInView
                        ' Matched by the literal "GUID" rather than through Fn, so a source whose
                        ' key column has any other name falls to Case Else. It would still end up
                        ' hidden, just by a different branch.
                        Case "GUID"
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isR = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' These names are shown. For example, a source field named like Quantity
                        ' in the list schema becomes visible and read-only for existing records.
                        Case List.Fn(List.Fields.Equipment_or_Service_Name), List.Fn(List.Fields.Part_Name), List.Fn(List.Fields.Quantity), List.Fn(List.Fields.NonMissionFundedCharge), List.Fn(List.Fields.Type_of_Service_ID), List.Fn(List.Fields.Install_Date), List.Fn(List.Fields.Organization), List.Fn(List.Fields.Vendor_Name), List.Fn(List.Fields.Location), List.Fn(List.Fields.Equipment_or_Service_Description), List.Fn(List.Fields.Serial_Number), List.Fn(List.Fields.Item_Number_or_Name), List.Fn(List.Fields.Order_or_Trouble_Number), List.Fn(List.Fields.Item_Type), List.Fn(List.Fields.Building_Name), List.Fn(List.Fields.Site_Name), List.Fn(List.Fields.MissionFundedCharge), List.Fn(List.Fields.MissionFundedCharge)
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            isR = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' Any other field is still added, but hidden. Every branch assigns both
                        ' vis and isR, so no value carries over from the previous field.
                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isR = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    End Select

                    ' The read-only value is ForExistingRecords in all three branches; only
                    ' visibility varies by field.
                    Keys.Fill__SingleField(displayTable, displayKey, R, isR, tableOrViewName, vis)


                End If
            Next

            ' The flag is only recorded on the schema after the loop. This method has already
            ' added the fields whatever its value, so skipping happens only where SkipFillSchema
            ' is read later.
            displaySchema.SkipFillSchema = skipFillSchema
        End Sub

    End Class
    Partial Public Class BilledAssignmentItemOneTime
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name returned by DisplayClassName and FriendlyName for the one-time-item display class.
        ''' </summary>
        Friend Const ClassName As String = "BilledAssignmentItemOneTime"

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
        ''' Uses the base default fill. The shared DoDetailsView below applies the field rules
        ''' separately.
        ''' </summary>
        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Keys for the one-time item views, in the same "ClassName.View" form as the recurring
        ''' class.
        ''' </summary>
        Public Const List As String = "BilledAssignmentItemOneTime.List"
        Public Const ListDetails As String = "BilledAssignmentItemOneTime.ListDetails"
        Public Const InsertUpdate As String = "BilledAssignmentItemOneTime.InsertUpdate"

        ''' <summary>
        ''' Creates a new DisplayList, DisplayInsertUpdate or DisplayListDetails for a matching key,
        ''' and defers anything else to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case ListDetails
                    Return New DisplayListDetails
                Case Else
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)

        End Function

        ''' <summary>
        ''' fills the displaySchema for the specified view.
        ''' </summary>
        ''' <param name="displaySchema">A DisplaySchema containing a DisplayTable with or without data</param>
        ''' <param name="displayKey">The displayKey for the View classname</param>
        ''' <param name="skipFillSchema">Pass true to skip the FillDisplaySchema phase, if you've already done that part of the processing.</param>
        Public Overloads Shared Sub DoDetailsView(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal skipFillSchema As Boolean)
            ' Same preconditions as the recurring version: SourceSchema and DisplayTable must be
            ' set first.
            Dim tableOrViewName As String = displaySchema.SourceSchema.TableOrViewName
            Dim displayTable As DataTable = displaySchema.DisplayTable

            Dim vis As Schema.BaseDisplayCustomization.Visibility
            Dim isR As Schema.BaseDisplayCustomization.IsReadonly
            ' Field names come from the same equipment/service list schema the recurring class
            ' uses, so both detail views apply identical rules.
            Dim List As Schema.View.EquipmentServiceAssignedList = New Schema.View.EquipmentServiceAssignedList
            Dim HiddenFields As List(Of String) = New List(Of String)(New String() {List.Fn(List.Fields.Is_Automatic_Adjustment), List.Fn(List.Fields.Is_Charge_Reimbursable), List.Fn(List.Fields.Is_Service_Type), List.Fn(List.Fields.IsRecurring)})

            Dim R As DBField
            Dim DEF As DBFieldCollection = displaySchema.SourceSchema.DataFields
            For Each R In DEF
                ' Hidden flag columns are skipped outright and never reach Fill__SingleField.
                If HiddenFields.Contains(R.NameInView) Then
                    Continue For

                Else
                    Select Case R.NameInView
                        ' The key column is matched by the literal name "GUID" and hidden.
                        Case "GUID"
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isR = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        Case List.Fn(List.Fields.Equipment_or_Service_Name), List.Fn(List.Fields.Part_Name), List.Fn(List.Fields.Quantity), List.Fn(List.Fields.NonMissionFundedCharge), List.Fn(List.Fields.Type_of_Service_ID), List.Fn(List.Fields.Install_Date), List.Fn(List.Fields.Organization), List.Fn(List.Fields.Vendor_Name), List.Fn(List.Fields.Location), List.Fn(List.Fields.Equipment_or_Service_Description), List.Fn(List.Fields.Serial_Number), List.Fn(List.Fields.Item_Number_or_Name), List.Fn(List.Fields.Order_or_Trouble_Number), List.Fn(List.Fields.Item_Type), List.Fn(List.Fields.Building_Name), List.Fn(List.Fields.Site_Name), List.Fn(List.Fields.MissionFundedCharge), List.Fn(List.Fields.MissionFundedCharge)
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            isR = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                        ' Unlisted fields are added but hidden. Both settings are reassigned in
                        ' every branch.
                        Case Else
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            isR = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    End Select

                    ' Each field that was not skipped is added with ForExistingRecords and the
                    ' visibility chosen above.
                    Keys.Fill__SingleField(displayTable, displayKey, R, isR, tableOrViewName, vis)


                End If
            Next

            ' Stored after the loop for later stages to read; the fields above are added either
            ' way.
            displaySchema.SkipFillSchema = skipFillSchema
        End Sub


    End Class

#End Region

#Region " Invoicing "

#Region " Fill "

    Partial Public Class LatePaymentActions
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name returned by DisplayClassName and FriendlyName for the late-payment actions display
        ''' class.
        ''' </summary>
        Friend Const ClassName As String = "LatePaymentActions"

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
        ''' Unlike the billed-assignment classes, this class fills its schema itself instead of
        ''' calling the base default.
        ''' </summary>
        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_LatePaymentActions(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Sets the source schema and then dispatches on the key. List is the only key handled; any
        ''' other key goes to ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_LatePaymentActions(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.LatePaymentActions

            ' List is the class constant declared below, not a local variable, so the match is
            ' against "LatePaymentActions.List".
            Select Case displayKey
                Case List
                    Fill_LatePaymentActions_List(displaySchema, displayKey)
                Case Else
                    ' An unknown key reaches the exception helper only after SourceSchema has
                    ' already been replaced above.
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        Public Const List As String = "LatePaymentActions.List"

        ''' <summary>
        ''' Adds every field of a new LatePaymentActions schema. GUID is hidden and read-only for
        ''' existing records; every other field is visible and editable.
        ''' </summary>
        Private Sub Fill_LatePaymentActions_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' A second schema instance, separate from the one assigned to SourceSchema. Fields and
            ' the table name come from this one.
            Dim actionsSchema As New Schema.LatePaymentActions
            Dim fr As Schema.BaseDisplayCustomization.IsReadonly
            Dim vis As Schema.BaseDisplayCustomization.Visibility
            ' Field order follows DBFields, so the display table's field order follows the schema
            ' definition.
            For Each field As DBField In actionsSchema.DBFields
                Select Case field.NameInView
                    ' Matched through Fn, so it tracks the schema's own name for GUID rather than
                    ' a literal string.
                    Case actionsSchema.Fn(Schema.LatePaymentActions.Fields.GUID)
                        fr = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ' For example, any field not named as GUID gets Editable with TrueValue, so it
                    ' can be changed even on existing records.
                    Case Else
                        fr = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select
                ' Each field is added under the schema's TableName with the settings chosen in
                ' this pass of the loop.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fr, actionsSchema.TableName, vis)
            Next
            ' Naming the display table after the schema is done last, once every field has been
            ' added.
            displaySchema.DisplayTable.TableName = actionsSchema.TableName
        End Sub


    End Class

    Partial Public Class LatePaymentNoticeMain
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name returned by DisplayClassName and FriendlyName for the late-payment notice display
        ''' class.
        ''' </summary>
        Friend Const ClassName As String = "LatePaymentNoticeMain"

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
        ''' Fills the schema through this class's own routine rather than the base default.
        ''' </summary>
        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_LatePaymentNoticeMain(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as the late-payment actions class: set SourceSchema, then fill for List or
        ''' throw for any other key.
        ''' </summary>
        Private Sub Fill_LatePaymentNoticeMain(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.LatePaymentNoticeMain

            ' Matches only "LatePaymentNoticeMain.List". Keys of other classes with the same
            ' ".List" suffix do not match.
            Select Case displayKey
                Case List
                    Fill_LatePaymentNoticeMain_List(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        Public Const List As String = "LatePaymentNoticeMain.List"

        ''' <summary>
        ''' Lists every field of the notice schema. GUID is hidden and read-only for existing
        ''' records; all other fields are visible and editable.
        ''' </summary>
        Private Sub Fill_LatePaymentNoticeMain_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim noticeSchema As New Schema.LatePaymentNoticeMain
            Dim fr As Schema.BaseDisplayCustomization.IsReadonly
            Dim vis As Schema.BaseDisplayCustomization.Visibility
            For Each field As DBField In noticeSchema.DBFields
                Select Case field.NameInView
                    ' Compares each field's NameInView with the schema's name for GUID, so a field
                    ' with that name takes this branch.
                    Case noticeSchema.Fn(Schema.LatePaymentNoticeMain.Fields.GUID)
                        fr = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ' Every non-GUID field can be edited and is shown.
                    Case Else
                        fr = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, fr, noticeSchema.TableName, vis)
            Next
            ' The display table takes the notice schema's table name after the loop finishes.
            displaySchema.DisplayTable.TableName = noticeSchema.TableName
        End Sub

    End Class

#End Region


    Partial Public Class LatePaymentHistory
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name returned by DisplayClassName and FriendlyName for the late-payment history display
        ''' class.
        ''' </summary>
        Friend Const ClassName As String = "LatePaymentHistory"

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
        ''' Passes both arguments straight to Fill_LatePaymentHistory.
        ''' </summary>
        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_LatePaymentHistory(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Display keys for late-payment history, in the same "ClassName.View" form as the other
        ''' classes.
        ''' </summary>
        Public Const List As String = "LatePaymentHistory.List"
        Public Const InsertUpdate As String = "LatePaymentHistory.InsertUpdate"


    End Class

#End Region

End Class
End Namespace
