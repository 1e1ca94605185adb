' Builds display schemas for billing-account screens and declares the display keys of several
' related display classes. Every class derives from DisplayClassBase and returns its ClassName
' constant as both DisplayClassName and FriendlyName. Most classes route FillDisplaySchema to
' FillDisplaySchemaDefault and map key constants to nested display item classes in
' GetDisplayItemClass. BillingAccountSiteAssoc, AccountStatusManagement and
' AccountStatusChangeType fill their schemas themselves: a private router sets SourceSchema,
' dispatches on the key, and adds one row per field through Fill__SingleField with read-only and
' visibility settings. The BillingAccount part holds only private fill routines, each of which
' sets SkipFillSchema to True.
Imports Unique.CAIRS.Common.Schema

Namespace Display
    Partial Public Class Keys


        Partial Public Class BillingAccount
            Inherits Interfaces.DisplayClassBase


#Region "Unofficial Billing Account Fill Display Schema"

            ''' <summary>
            ''' Adds ten columns of UnofficialAccountBillingListView, one Fill__SingleField call
            ''' each, so rows are added in exactly the order of these calls. The fourth argument is
            ''' left empty, so it takes its default. The last argument is a Boolean visibility flag.
            ''' Only the two key columns, GUID first and BillingHistoryGUID last, get False. The
            ''' schema is fully built here, so SkipFillSchema is set to True at the end.
            ''' </summary>
            Private Sub Fill_BillingAccount_UnofficialBillSummary(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceView As New View.UnofficialAccountBillingListView
                Dim sourceViewFields = sourceView.ViewFields

                ' GUID is added hidden (False) so the row key is present in the table but not
                ' shown.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.GUID), , sourceView.ViewName, False)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Account_Number), , sourceView.ViewName, True)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Organization_Name), , sourceView.ViewName, True)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Statement_Balance), , sourceView.ViewName, True)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Previous_Balance), , sourceView.ViewName, True)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Current_Status), , sourceView.ViewName, True)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Created_Date), , sourceView.ViewName, True)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Future_Status), , sourceView.ViewName, True)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.Future_Date_Requested), , sourceView.ViewName, True)
                ' BillingHistoryGUID is also hidden; it is the only other column added with False.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.ViewFieldItem(View.UnofficialAccountBillingListView.Fields.BillingHistoryGUID), , sourceView.ViewName, False)

                ' TableName, SourceSchema and SkipFillSchema are set only after all rows exist.
                ' The table is named after the view, which is the same name passed to every
                ' Fill__SingleField call above.
                displaySchema.DisplayTable.TableName = sourceView.ViewName
                displaySchema.SourceSchema = sourceView
                displaySchema.SkipFillSchema = True

            End Sub

#End Region

#Region "BillingAccountConsolidation"

            ''' <summary>
            ''' Lists consolidated accounts from AccountConsolidatedList. It first registers the
            ''' ownership, organization, site and account limits on the view's own fields, then adds
            ''' every view field. A column is visible unless its DataType is Guid. For example, a
            ''' Guid-typed SubscriberGUID gives Not True = False and is hidden, while a column of
            ''' any other type is shown.
            ''' </summary>
            Private Sub Fill_BillingAccount_ListByTCOorSubscriber(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceView = New View.AccountConsolidatedList
                ' SourceSchema is assigned before the SetLimitBy calls, and each call is given a
                ' field item taken from this same view instance.
                displaySchema.SourceSchema = sourceView

                ' Field identifiers come from the Fields enumeration of
                ' View.BaseAccountConsolidation and are looked up on the AccountConsolidatedList
                ' instance. Ownership is limited by two fields at once: the subscriber GUID and
                ' the TCO GUID.
                displaySchema.SetLimitByOwnership(sourceView.ViewFieldItem(View.BaseAccountConsolidation.Fields.SubscriberGUID), sourceView.ViewFieldItem(View.BaseAccountConsolidation.Fields.TCOGuid))
                displaySchema.SetLimitByOrg(sourceView.ViewFieldItem(View.BaseAccountConsolidation.Fields.OrgGUID))
                displaySchema.SetLimitBySite(sourceView.ViewFieldItem(View.BaseAccountConsolidation.Fields.SiteGUID))
                ' The account limit uses the view's own GUID column, so the account filter applies
                ' to the row key itself.
                displaySchema.SetLimitByAccount(sourceView.ViewFieldItem(View.BaseAccountConsolidation.Fields.GUID))

                displaySchema.SkipFillSchema = True

                ' Rows follow the order of ViewFields, and every field gets a row, including the
                ' Guid fields that the limits above refer to.
                For Each vf In sourceView.ViewFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, vf, , sourceView.ViewName, FillVisibleBooleanToEnum(Not (vf.DataType Is GetType(Guid))))
                Next
            End Sub


#End Region

#Region "BillingAccountPendingStatusChangeSchema"

            ''' <summary>
            ''' Builds the pending-status-change list so that the three pending columns sit directly
            ''' after Account_Number instead of wherever ViewFields yields them. For example, with
            ''' fields GUID, Account_Number, Name, Pending_Status, the rows come out as GUID,
            ''' Account_Number, Pending_Status, Pending_Date_Requested, Pending_Status_Change_Type,
            ''' Name. The pending columns are added only from the Account_Number iteration. If no
            ''' field matches Account_Number, they never appear.
            ''' </summary>
            Private Sub Fill_BillingAccount_ListPendingStatusChange(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceView = New View.AccountsPendingStatusChange
                displaySchema.SourceSchema = sourceView
                displaySchema.SkipFillSchema = True

                For Each vf In sourceView.ViewFields
                    ' The flag is reset on every field, so only the Account_Number iteration goes
                    ' on to add the pending columns.
                    Dim pendingStatusInfo As Boolean = False
                    Select Case vf.NameInView
                        ' Account_Number is resolved through Fn on the base BillingAccount field
                        ' set, while the pending names come from FnAdditional on the view's
                        ' AdditionalFields.
                        Case sourceView.Fn(Schema.BillingAccount.Fields.Account_Number)
                            pendingStatusInfo = True
                        Case sourceView.FnAdditional(View.AccountsPendingStatusChange.AdditionalFields.Pending_Status)
                            ' The pending fields are skipped at their natural position so they are
                            ' not added twice; they are inserted after Account_Number instead.
                            Continue For
                        Case sourceView.FnAdditional(View.AccountsPendingStatusChange.AdditionalFields.Pending_Date_Requested)
                            Continue For
                        Case sourceView.FnAdditional(View.AccountsPendingStatusChange.AdditionalFields.Pending_Status_Change_Type)
                            Continue For
                    End Select

                    ' Every non-skipped field is added here, hidden when Guid-typed, before the
                    ' pending check.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, vf, , sourceView.ViewName, FillVisibleBooleanToEnum(Not (vf.DataType Is GetType(Guid))))
                    ' For every field other than Account_Number the iteration ends after its own
                    ' row.
                    If Not pendingStatusInfo Then Continue For
                    ' The pending columns are fetched with AdditionalViewFieldItem, not taken from
                    ' the loop variable, so they are added even though the loop skipped them.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.AdditionalViewFieldItem(View.AccountsPendingStatusChange.AdditionalFields.Pending_Status), , sourceView.ViewName, FillVisibleBooleanToEnum(Not (vf.DataType Is GetType(Guid))))
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.AdditionalViewFieldItem(View.AccountsPendingStatusChange.AdditionalFields.Pending_Date_Requested), , sourceView.ViewName, FillVisibleBooleanToEnum(Not (vf.DataType Is GetType(Guid))))
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceView.AdditionalViewFieldItem(View.AccountsPendingStatusChange.AdditionalFields.Pending_Status_Change_Type), , sourceView.ViewName, FillVisibleBooleanToEnum(Not (vf.DataType Is GetType(Guid))))
                Next
            End Sub

#End Region

#Region "BillingAccountPaymentStatus"

            ''' <summary>
            ''' Lists accounts from the BillingAccountPaymentStatus view. It adds every view field
            ''' in ViewFields order and hides only the Guid-typed ones, using the same visibility
            ''' rule as the consolidated list.
            ''' </summary>
            Private Sub Fill_BillingAccount_ListByBadPayment(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceView = New View.BillingAccountPaymentStatus
                displaySchema.SourceSchema = sourceView
                displaySchema.SkipFillSchema = True

                For Each vf In sourceView.ViewFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, vf, , sourceView.ViewName, FillVisibleBooleanToEnum(Not (vf.DataType Is GetType(Guid))))
                Next
            End Sub

#End Region

        End Class

        Partial Public Class BillingAccountOfficial
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Returned by DisplayClassName, which FriendlyName in turn returns, so both report
            ''' this text.
            ''' </summary>
            Friend Const ClassName As String = "BillingAccountOfficial"


            ''' <summary>
            ''' Display keys are dotted strings prefixed with the class name. GetDisplayItemClass
            ''' compares the requested key against this constant.
            ''' </summary>
            Public Const List As String = "BillingAccountOfficial.List"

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
            ''' Schema filling is left entirely to the base class's default routine.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new DisplayList for the List key. Any other key, including an empty or
            ''' unknown one, is passed to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New BillingAccountOfficial.DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class BillingAccountOrder
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "BillingAccountOrder"

            ''' <summary>
            ''' The key has three parts, class, List and WorkOrderSelect, and it is the only key
            ''' this class matches itself.
            ''' </summary>
            Public Const WorkOrderSelect As String = "BillingAccountOrder.List.WorkOrderSelect"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property
            ''' <summary>
            ''' A match returns a fresh DisplayWorkOrderSelect each call; anything else is passed to
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case WorkOrderSelect
                        Return New BillingAccountOrder.DisplayWorkOrderSelect
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function


        End Class

        Partial Public Class BillingAccountCategory
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "BillingAccountCategory"

            ''' <summary>
            ''' List and InsertUpdate are the two keys that GetDisplayItemClass maps to nested item
            ''' classes.
            ''' </summary>
            Public Const List As String = "BillingAccountCategory.List"

            Public Const InsertUpdate As String = "BillingAccountCategory.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Each call creates a new item object. List maps to DisplayList and InsertUpdate to
            ''' DisplayInsertUpdate, and any other key goes to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New BillingAccountCategory.DisplayList
                    Case InsertUpdate
                        Return New BillingAccountCategory.DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        ''' <summary>
        ''' Fills its own schema instead of using the default routine, and does not override
        ''' GetDisplayItemClass. Its only key is InsertUpdate.
        ''' </summary>
        Public Class BillingAccountSiteAssoc
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "BillingAccountSiteAssoc"


            ''' <summary>
            ''' The only key Fill_BillingAccountSiteAssoc accepts; any other key takes the exception
            ''' path.
            ''' </summary>
            Public Const InsertUpdate As String = "BillingAccountSiteAssoc.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Every schema request goes through the private router below.
                Fill_BillingAccountSiteAssoc(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets SourceSchema to a new BillingAccountSiteAssoc schema before dispatching on the
            ''' key. A key other than InsertUpdate is passed to
            ''' ThrowDisplayItemClassNotFoundException, and no rows are added for it.
            ''' </summary>
            Private Sub Fill_BillingAccountSiteAssoc(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.BillingAccountSiteAssoc
                Select Case displayKey
                    Case InsertUpdate
                        Fill_BillingAccountSiteAssoc_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Adds every database column of BillingAccountSiteAssoc as visible. It uses a separate
            ''' schema instance from the one stored in SourceSchema, which supplies DBFields and
            ''' TableName.
            ''' </summary>
            Private Sub Fill_BillingAccountSiteAssoc_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceSchema = New Schema.BillingAccountSiteAssoc
                Dim dbfields = sourceSchema.DBFields
                For Each dbf In dbfields
                    ' The read-only argument is left empty, so its default applies. Visibility is
                    ' TrueValue for all fields, Guid columns included.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, , sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Next
                ' The display table takes the schema's table name, which matches the name given to
                ' each row above.
                displaySchema.DisplayTable.TableName = sourceSchema.TableName
            End Sub

        End Class

        Partial Public Class BillingAccountOrgAssoc

            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "BillingAccountOrgAssoc"

            ''' <summary>
            ''' GetDisplayItemClass does not match this key, so a List request reaches
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Const List As String = "BillingAccountOrgAssoc.List"

            Public Const InsertUpdate As String = "BillingAccountOrgAssoc.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    ' The only class here with a non-empty Description.
                    Return "Billing Account Organization Association"
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Matches InsertUpdate only, returning a new DisplayInsertUpdate. Any other key goes
            ''' to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case InsertUpdate
                        Return New BillingAccountOrgAssoc.DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class BillingAccountExcludeCallTypes
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "BillingAccountExcludeCallTypes"

            ''' <summary>
            ''' GetDisplayItemClass maps List and InsertUpdate to nested item classes.
            ''' </summary>
            Public Const List As String = "BillingAccountExcludeCallTypes.List"

            Public Const InsertUpdate As String = "BillingAccountExcludeCallTypes.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new DisplayList or DisplayInsertUpdate for the two keys; anything else
            ''' goes to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New BillingAccountExcludeCallTypes.DisplayList
                    Case InsertUpdate
                        Return New BillingAccountExcludeCallTypes.DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class BillingAccountAdjustment
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "BillingAccountAdjustment"

            ''' <summary>
            ''' GetDisplayItemClass maps the two keys of this class to nested item classes.
            ''' </summary>
            Public Const List As String = "BillingAccountAdjustment.List"

            Public Const InsertUpdate As String = "BillingAccountAdjustment.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Creates a new item class per call for List or InsertUpdate and passes unknown keys
            ''' to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New BillingAccountAdjustment.DisplayList
                    Case InsertUpdate
                        Return New BillingAccountAdjustment.DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        ''' <summary>
        ''' Fills its own schema for two keys: InsertUpdate, which is built from the table, and
        ''' List, which is built from a view. It does not override GetDisplayItemClass.
        ''' </summary>
        Public Class AccountStatusManagement
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "AccountStatusManagement"

            Public Const InsertUpdate As String = "AccountStatusManagement.InsertUpdate"

            Public Const List As String = "AccountStatusManagement.List"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_AccountStatusManagement(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Stores a new AccountStatusManagement table schema as SourceSchema, then dispatches.
            ''' The List branch replaces that SourceSchema with its view, so after a List fill
            ''' SourceSchema is the view. Unknown keys go to ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_AccountStatusManagement(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.AccountStatusManagement
                Select Case displayKey
                    Case InsertUpdate
                        Fill_AccountStatusManagement_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_AccountStatusManagement_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds the insert/update form from the table's database fields. GUID, Date_Applied,
            ''' UserGUID and Note are hidden and read-only for existing records; every other field
            ''' is visible and editable. For example, Note gets FalseValue and ForExistingRecords,
            ''' and an unlisted field gets TrueValue and Editable.
            ''' </summary>
            Private Sub Fill_AccountStatusManagement_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceSchema = New Schema.AccountStatusManagement
                Dim dbfields = sourceSchema.DBFields
                ' Both variables are assigned in every branch of the Select below before each
                ' Fill__SingleField call, so no value carries over from the previous field.
                Dim vis As BaseDisplayCustomization.Visibility
                Dim [readonly] As BaseDisplayCustomization.IsReadonly
                For Each dbf In dbfields
                    Select Case dbf.NameInView
                        ' The three hidden groups set identical values and differ only in which
                        ' field names they match.
                        Case sourceSchema.Fn(Schema.AccountStatusManagement.Fields.GUID)
                            vis = BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case sourceSchema.Fn(Schema.AccountStatusManagement.Fields.Date_Applied), sourceSchema.Fn(Schema.AccountStatusManagement.Fields.UserGUID)
                            vis = BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case sourceSchema.Fn(Schema.AccountStatusManagement.Fields.Note), sourceSchema.Fn(Schema.AccountStatusManagement.Fields.Note)
                            vis = BaseDisplayCustomization.Visibility.FalseValue
                            [readonly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            vis = BaseDisplayCustomization.Visibility.TrueValue
                            [readonly] = BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    ' Unlike most calls here, this one passes an explicit read-only setting as the
                    ' fourth argument.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, [readonly], sourceSchema.TableName, vis)
                Next
                ' The table name is taken from the same schema instance that supplied the fields.
                displaySchema.DisplayTable.TableName = sourceSchema.TableName
            End Sub

            ''' <summary>
            ''' Builds the list from the AccountStatusManagementList view and replaces the
            ''' SourceSchema set by the router. Every row is ForExistingRecords. GUID is always
            ''' hidden and Date_Applied always visible, whatever its type. Any other field is shown
            ''' unless it is Guid-typed, so a Guid-typed UserGUID column here would be hidden.
            ''' </summary>
            Private Sub Fill_AccountStatusManagement_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceSchema = New Schema.View.AccountStatusManagementList
                Dim viewFields = sourceSchema.ViewFields
                displaySchema.SourceSchema = sourceSchema
                Dim vis As BaseDisplayCustomization.Visibility
                For Each dbf In viewFields
                    Select Case dbf.NameInView
                        Case sourceSchema.Fn(Schema.View.AccountStatusManagementList.Fields.GUID)
                            vis = BaseDisplayCustomization.Visibility.FalseValue
                        Case sourceSchema.Fn(Schema.View.AccountStatusManagementList.Fields.Date_Applied)
                            vis = BaseDisplayCustomization.Visibility.TrueValue
                        Case Else
                            ' The Is comparison binds tighter than Not, so this reads as Not
                            ' (DataType Is Guid) and hides Guid-typed fields.
                            vis = FillVisibleBooleanToEnum(Not dbf.DataType Is GetType(Guid))
                    End Select
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, BaseDisplayCustomization.IsReadonly.ForExistingRecords, sourceSchema.ViewName, vis)
                Next
                ' The display table is named after the view, not the table, matching the name
                ' passed to each row.
                displaySchema.DisplayTable.TableName = sourceSchema.ViewName
            End Sub

        End Class

        Partial Public Class AccountStatusChangeType
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Fills its own schema: InsertUpdate is built here, and List is routed to
            ''' Fill_AccountStatusChangeType_List.
            ''' </summary>
            Friend Const ClassName As String = "AccountStatusChangeType"

            Public Const InsertUpdate As String = "AccountStatusChangeType.InsertUpdate"

            Public Const List As String = "AccountStatusChangeType.List"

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_AccountStatusChangeType(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Stores a new AccountStatusChangeType schema as SourceSchema before dispatching. A
            ''' key other than InsertUpdate or List is passed to
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_AccountStatusChangeType(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.AccountStatusChangeType
                Select Case displayKey
                    Case InsertUpdate
                        Fill_AccountStatusChangeType_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_AccountStatusChangeType_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' One flag decides both settings for each field. A Guid-typed column gives IsReadOnly
            ''' = True, so it is read-only and hidden. Any other type gives False, so it is editable
            ''' and visible.
            ''' </summary>
            Private Sub Fill_AccountStatusChangeType_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim sourceSchema = New Schema.AccountStatusChangeType
                Dim dbfields = sourceSchema.DBFields
                For Each dbf In dbfields
                    ' The local variable IsReadOnly only carries the Guid test; it is converted to
                    ' the two enums through FillReadOnlyBooleanToEnum and
                    ' FillVisibleBooleanToEnum.
                    Dim IsReadOnly = dbf.DataType Is GetType(Guid)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, FillReadOnlyBooleanToEnum(IsReadOnly), sourceSchema.TableName, FillVisibleBooleanToEnum(Not IsReadOnly))
                Next
                ' The table name is set after the rows, from the same schema instance that
                ' supplied DBFields.
                displaySchema.DisplayTable.TableName = sourceSchema.TableName
            End Sub
        End Class

    End Class

End Namespace
