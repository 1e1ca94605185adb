' Maps string display keys to display item objects and builds display schemas for three display
' classes: Technician, AuthorizationCode and BillingAccount. Each key is a constant string,
' usually "ClassName." plus a shared suffix, and GetDisplayItemClass returns a new item for each
' key it knows, passing any other key to the base class. BillingAccount.FillDisplaySchema first
' sets the billing account table as SourceSchema, then picks a private filler by key. Each filler
' adds columns through Fill__SingleField with a visibility and a read-only flag, then names the
' display table. The view-based fillers also replace SourceSchema with their view schema and set
' SkipFillSchema.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

    Partial Public Class Keys


        Partial Public Class Technician
            Inherits DisplayClassBase

#Region "Add Display Keys"
            ''' <summary>
            ''' Technician keys are written out in full rather than built from a ClassName prefix.
            ''' The text must match exactly what callers pass, because the Select Case below
            ''' compares the whole string.
            ''' </summary>
            Public Const List As String = "Technician.List"
            Public Const InsertUpdate As String = "Technician.InsertUpdate"
#End Region

            ''' <summary>
            ''' Each call builds a new item, so callers never share a display item instance. A key
            ''' that matches neither constant, including Nothing or an empty string, is passed
            ''' unchanged to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey

                    Case List : Return New DisplayList()
                    Case InsertUpdate : Return New DisplayInsertUpdate()

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)

                End Select
            End Function

        End Class

        Partial Public Class AuthorizationCode
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for every AuthorizationCode key and the value behind DisplayClassName and
            ''' FriendlyName. Renaming it changes all six key strings at once, so any stored or
            ''' hard-coded key text would stop matching.
            ''' </summary>
            Friend Const ClassName As String = "AuthorizationCode"

#Region "Add Display Keys"
            ''' <summary>
            ''' Each key is the class name, a dot, then a suffix constant from the base class. For
            ''' example, List is "AuthorizationCode." followed by whatever Const_DisplayKeyList
            ''' holds, so two classes can share suffixes without sharing keys.
            ''' </summary>
            Public Const List As String = ClassName & "." & Const_DisplayKeyList
            Public Const InsertUpdate As String = ClassName & "." & Const_DisplayKeyInsertUpdate
            Public Const ListByBillingAccount As String = ClassName & "." & Const_DisplayKeyListByBillingAccount
            Public Const ListBySubscriber As String = ClassName & "." & Const_DisplayKeyListBySubscriber
            Public Const WorkOrderSelect As String = ClassName & "." & Const_DisplayKeyWorkOrderSelect
            Public Const ListDeleted As String = ClassName & "." & Const_DisplayKeyListDeleted
#End Region

            ''' <summary>
            ''' Returns an empty description. Code that shows Description gets no text for this
            ''' class.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' AuthorizationCode builds no columns of its own here. Every key, including
            ''' ListDeleted and WorkOrderSelect, goes through the base FillDisplaySchemaDefault
            ''' routine.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property
            ''' <summary>
            ''' FriendlyName and DisplayClassName both end up as ClassName, so the user-facing name
            ''' is the plain "AuthorizationCode".
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Six keys map to six item types, one each. The match is on the full prefixed string,
            ''' so a bare suffix such as the value of Const_DisplayKeyList alone falls to the base
            ''' class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Display.Interfaces.DisplayItemBase
                Select Case displayKey

                    Case List : Return New DisplayList()
                    Case InsertUpdate : Return New DisplayInsertUpdate()
                    Case ListByBillingAccount : Return New DisplayListByBillingAccount()
                    Case ListBySubscriber : Return New DisplayListBySubscriber()
                    Case WorkOrderSelect : Return New DisplayWorkOrderSelect()
                    Case ListDeleted : Return New DisplayListDeleted()

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)

                End Select
            End Function
        End Class


        Partial Public Class BillingAccount
            Inherits DisplayClassBase


            ''' <summary>
            ''' Prefix for all ten BillingAccount keys below, also returned by DisplayClassName and
            ''' FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "BillingAccount"

#Region "Add Display Keys"
            Public Const InsertUpdate As String = ClassName & "." & Const_DisplayKeyInsertUpdate
            Public Const List As String = ClassName & "." & Const_DisplayKeyList
            Public Const ListDetails As String = ClassName & "." & Const_DisplayKeyListDetails
            Public Const ListByTCOorSubscriber As String = ClassName & "." & Const_DisplayKeyListByTCOorSubscriber
            Public Const ListByOverdueStatus As String = ClassName & "." & Const_DisplayKeyListByOverdueStatus
            Public Const ListByBuilding As String = ClassName & "." & Const_DisplayKeyListByBuilding
            Public Const ListPendingStatusChange As String = ClassName & "." & Const_DisplayKeyListPendingStatusChange
            Public Const ListByBadPayment As String = ClassName & "." & Const_DisplayKeyListByBadPayment
            Public Const ListByDirNumber As String = ClassName & "." & Const_DisplayKeyListByDirNumber
            ''' <summary>
            ''' The only key with a literal suffix, so its full text is
            ''' "BillingAccount.List.UnofficialBillingSummary". Callers should use the constant,
            ''' because the suffix text does not match the constant's name.
            ''' </summary>
            Public Const ListUnofficialBillSummary As String = ClassName & ".List.UnofficialBillingSummary"
#End Region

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
            ''' BillingAccount does not use the base default filler. Every key is routed to
            ''' Fill_BillingAccount, which builds the columns itself.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_BillingAccount(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The table schema assigned first is the fallback source. The InsertUpdate and
            ''' ListDetails fillers keep it, while view-based fillers overwrite SourceSchema with
            ''' their own view schema.
            ''' </summary>
            Private Sub Fill_BillingAccount(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.BillingAccount

                ' Every key constant declared above has a case here. A new key constant needs a
                ' matching case, or it falls into Case Else like any unknown string.
                Select Case displayKey
                    Case InsertUpdate
                        Fill_BillingAccount_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_BillingAccount_List(displaySchema, displayKey)
                    Case ListByDirNumber
                        Fill_BillingAccount_List_By_Dir_Number(displaySchema, displayKey)
                    Case ListByOverdueStatus
                        Fill_BillingAccount_ListByOverdueStatus(displaySchema, displayKey)
                    Case ListUnofficialBillSummary
                        Fill_BillingAccount_UnofficialBillSummary(displaySchema, displayKey)
                    Case ListByBuilding
                        Fill_BillingAccount_ListByBuilding(displaySchema, displayKey)
                    Case ListByTCOorSubscriber
                        Fill_BillingAccount_ListByTCOorSubscriber(displaySchema, displayKey)
                    Case ListPendingStatusChange
                        Fill_BillingAccount_ListPendingStatusChange(displaySchema, displayKey)
                    Case ListByBadPayment
                        Fill_BillingAccount_ListByBadPayment(displaySchema, displayKey)
                    Case ListDetails
                        Fill_BillingAccount_ListDetails(displaySchema, displayKey)
                    Case Else
                        ' Any other key, such as a key from another display class, ends up here
                        ' instead of yielding an empty schema.
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds an editable form from every table field, in the order DBFields yields them.
            ''' accSchema is a separate instance from the SourceSchema set in Fill_BillingAccount
            ''' and is used only for field names and the table name.
            ''' </summary>
            Private Sub Fill_BillingAccount_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim accSchema As New Common.Schema.BillingAccount

                For Each item As Unique.Utilities.DBField In accSchema.DBFields
                    Dim visible_ As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    Dim readOnly_ As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable

                    ' Matches each field by comparing its NameInView with the name accSchema.Fn
                    ' gives for a known field. Only GUID differs from the defaults: it is hidden
                    ' and read-only for existing records.
                    Select Case item.NameInView
                        Case accSchema.Fn(Schema.BillingAccount.Fields.GUID)
                            visible_ = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readOnly_ = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' BillingAddressGUID is visible and editable on this form, unlike in
                        ' ListDetails where it is hidden. Its values here are the same as the
                        ' defaults, so this case and Case Else only restate them.
                        Case accSchema.Fn(Schema.BillingAccount.Fields.BillingAddressGUID)
                            visible_ = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            readOnly_ = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        Case Else
                            visible_ = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            readOnly_ = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    ' Called once per field with the flags chosen above and the table name as the
                    ' source name.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, item, readOnly_, accSchema.TableName, visible_)

                Next

                ' The display table is named after the base table, not a view, since all columns
                ' here come from the table schema.
                displaySchema.DisplayTable.TableName = accSchema.TableName

            End Sub

            ''' <summary>
            ''' Read-only detail layout over the same table fields: every column is visible and
            ''' read-only for existing records. The two GUID columns are hidden.
            ''' </summary>
            Private Sub Fill_BillingAccount_ListDetails(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim accSchema As New Common.Schema.BillingAccount

                For Each item As Unique.Utilities.DBField In accSchema.DBFields

                    ' Declared with initializers inside the loop, so each field starts again from
                    ' visible and ForExistingRecords. That is why no Case Else is needed to reset
                    ' them.
                    Dim visible_ As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    Dim readOnly_ As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                    Select Case item.NameInView
                        ' Both GUID columns are hidden. Compare InsertUpdate, where
                        ' BillingAddressGUID stays visible and editable.
                        Case accSchema.Fn(Schema.BillingAccount.Fields.GUID) _
                            , accSchema.Fn(Schema.BillingAccount.Fields.BillingAddressGUID)
                            visible_ = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            readOnly_ = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    End Select


                    Fill__SingleField(displaySchema.DisplayTable, displayKey, item, readOnly_, accSchema.TableName, visible_)

                Next

                displaySchema.DisplayTable.TableName = accSchema.TableName

            End Sub

            ''' <summary>
            ''' Lists accounts from the BillingAccountUnofficialByNumber view using an explicit set
            ''' of 16 columns, added in the order written. Four of them are hidden: GUID,
            ''' SubscriberGUID, SiteGUID and OrganizationGUID. The other twelve are shown, and all
            ''' are read-only for existing records.
            ''' </summary>
            Private Sub Fill_BillingAccount_List_By_Dir_Number(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim accSchema As New Common.Schema.View.BillingAccountUnofficialByNumber
                displaySchema.SourceSchema = accSchema


                ' The hidden GUID columns are still added so they stay part of the display table's
                ' columns even though they are not shown.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Account_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Organization_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Item_Number_or_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Item_Type), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Statement_Balance), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Site_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Subscriber_First_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Subscriber_Last_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.SubscriberGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Allow_One_Time_Charges), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Allow_Recurring_Charges), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Allow_Call_Charges), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' SiteGUID is added as a hidden column and is also the field given as SiteField
                ' below.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.SiteGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.OrganizationGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.Created_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' Named after the view rather than the base table, so the display table matches
                ' the view these columns come from.
                displaySchema.DisplayTable.TableName = accSchema.ViewName

                ' Site limiting is set here by assigning LimitBySite and SiteField directly,
                ' whereas Fill_BillingAccount_List uses SetLimitBySite with two extra flags.
                displaySchema.LimitBySite = True
                displaySchema.SiteField = accSchema.ViewFieldItem(Schema.View.BillingAccountUnofficialByNumber.Fields.SiteGUID)

                ' Every view-based filler shown here sets this flag. InsertUpdate and ListDetails
                ' leave it unchanged.
                displaySchema.SkipFillSchema = True


            End Sub

            ''' <summary>
            ''' Same pattern as the by-number list but over the BillingAccountList view, with 12
            ''' columns. Four are hidden: GUID, SubscriberGUID, Site_GUID and Org_GUID. Field names
            ''' differ from the other view: Site_GUID and Org_GUID instead of SiteGUID and
            ''' OrganizationGUID, and a single Subscriber column instead of first and last names.
            ''' </summary>
            Private Sub Fill_BillingAccount_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim accSchema As New Common.Schema.View.BillingAccountList
                displaySchema.SourceSchema = accSchema


                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Account_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Organization_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Site_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Subscriber), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.SubscriberGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Allow_One_Time_Charges), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Allow_Recurring_Charges), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Allow_Call_Charges), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Site_GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Org_GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Created_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                displaySchema.DisplayTable.TableName = accSchema.ViewName

                ' Site limiting uses the hidden Site_GUID column added above. Both boolean flags
                ' are passed as True.
                displaySchema.SetLimitBySite(accSchema.ViewFieldItem(Schema.View.BillingAccountList.Fields.Site_GUID), True, True)

                displaySchema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Adds every field of the AccountByBuildingAndRoom view, all read-only for existing
            ''' records. Visibility follows the field's type, with one name-based override.
            ''' </summary>
            Private Sub Fill_BillingAccount_ListByBuilding(ByVal displayschema As Defaults.DisplaySchemaData, ByVal displaykey As String)
                Dim bldSchema As New Common.Schema.View.AccountByBuildingAndRoom
                ' Declared outside the loop without a starting value. This is only safe because
                ' the If/Else below assigns it on every iteration before use.
                Dim visible_ As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
                Dim readOnly_ As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                For Each schFld As Unique.Utilities.DBField In bldSchema.ViewFields


                    ' Type test: a field whose DataType is System.Guid is hidden and any other
                    ' type is shown. A Nullable(Of Guid) field has a different Type object, so it
                    ' would not match and would stay visible.
                    If schFld.DataType Is GetType(System.Guid) Then
                        visible_ = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Else
                        visible_ = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End If

                    ' Runs after the type test so that the name check wins. Account_Type is hidden
                    ' even though it is not a Guid. The empty Case Else keeps the type-based
                    ' choice for every other field.
                    Select Case schFld.NameInView

                        Case bldSchema.Fn(Schema.View.AccountByBuildingAndRoom.Fields.Account_Type)
                            visible_ = Schema.BaseDisplayCustomization.Visibility.FalseValue

                        Case Else

                    End Select

                    Fill__SingleField(displayschema.DisplayTable, displaykey, schFld, readOnly_, bldSchema.ViewName, visible_)
                Next

                displayschema.DisplayTable.TableName = bldSchema.ViewName
                ' Replaces the table schema set in Fill_BillingAccount with the view schema. Here
                ' this happens after the columns are added, whereas the two explicit-list fillers
                ' assign it first.
                displayschema.SourceSchema = bldSchema
                displayschema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Adds every field of the AccountBalanceUnofficialComplete view with no per-name
            ''' overrides. Each column is read-only for existing records and hidden only when its
            ''' DataType is exactly System.Guid. For example, a Guid key column is hidden, while a
            ''' String or Decimal column is shown.
            ''' </summary>
            Private Sub Fill_BillingAccount_ListByOverdueStatus(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim accSchema As New Common.Schema.View.AccountBalanceUnofficialComplete

                For Each item As Unique.Utilities.DBField In accSchema.ViewFields
                    Dim visible_ As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
                    If item.DataType Is GetType(System.Guid) Then
                        visible_ = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Else
                        visible_ = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End If

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, item, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, accSchema.ViewName, visible_)
                Next

                displaySchema.DisplayTable.TableName = accSchema.ViewName

                ' Replaces the base table schema set in Fill_BillingAccount, so the source matches
                ' the view that supplied the columns.
                displaySchema.SourceSchema = accSchema
                displaySchema.SkipFillSchema = True
            End Sub

        End Class

    End Class

End Namespace
