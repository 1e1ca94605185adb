' Builds display schemas for billing records and lookup lists. Each nested class derives from
' DisplayClassBase, publishes the display keys it supports as string constants, and turns a
' requested key into column definitions. FillDisplaySchema passes the key to a private dispatcher.
' Its Select Case picks one fill routine and sends any unrecognised key to
' ThrowDisplayItemClassNotFoundException. Each fill routine sets SourceSchema to a table or view
' schema, walks the fields and calls Fill__SingleField once per column with a read-only mode, the
' source name and a visibility, then sets DisplayTable.TableName to that same source name; the
' combined financial summary instead relies on base-class defaults and its own display item.
Namespace Display
Partial Public Class Keys

    Partial Public Class AccountStatusChangeType
        Inherits Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' Adds every column of the account status change type table. Each column whose data type
        ''' is Guid becomes read-only and hidden, and every other column becomes editable and
        ''' visible. The two flags are always opposites in this routine.
        ''' </summary>
        Private Sub Fill_AccountStatusChangeType_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim i As New Unique.CAIRS.Common.Schema.AccountStatusChangeType

            For Each ff As Unique.Utilities.DBField In i.DBFields
                ' The initializer runs on every pass of the loop, so a Guid column never carries
                ' its True value over to the next field.
                Dim gridReadonly As Boolean = False
                If ff.DataType Is GetType(System.Guid) Then
                    gridReadonly = True
                End If

                ' Example: a Guid key column produces FillReadOnlyBooleanToEnum(True) and
                ' FillVisibleBooleanToEnum(False), while a text column produces the reverse pair.
                ' The table name is passed as the source of each column.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, FillReadOnlyBooleanToEnum(gridReadonly), i.TableName, FillVisibleBooleanToEnum(Not gridReadonly))
            Next


            ' Set once after the loop, using the same TableName passed for every column above.
            displaySchema.DisplayTable.TableName = i.TableName
        End Sub

    End Class

    Partial Public Class BillingAccountFunding
        Inherits Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' DisplayClassName returns this value, and FriendlyName returns DisplayClassName, so both
        ''' report the same string.
        ''' </summary>
        Friend Const ClassName As String = "BillingAccountFunding"
        ''' <summary>
        ''' Each display key begins with the class name and is matched exactly by the dispatcher's
        ''' Select Case.
        ''' </summary>
        Public Const InsertUpdate As String = "BillingAccountFunding.InsertUpdate"
        Public Const List As String = "BillingAccountFunding.List"
        Public Const ListSummary As String = "BillingAccountFunding.List.Summary"
        Public Const ListPaymentSummary As String = "BillingAccountFunding.List.PaymentSummary"

        ''' <summary>
        ''' Has no routine of its own; the dispatcher sends it to the summary routine.
        ''' </summary>
        Public Const ListForBill As String = "BillingAccountFunding.List.ForBill"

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
        ''' Entry point for callers holding a display key. All of the work happens in
        ''' Fill_BillingAccountFunding.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_BillingAccountFunding(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Assigns the base table schema before routing, so InsertUpdate keeps it. List and
        ''' ListSummary then overwrite SourceSchema with the list view schema, so this order of
        ''' steps matters.
        ''' </summary>
        Private Sub Fill_BillingAccountFunding(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.BillingAccountFunding()
            Select Case displayKey

                Case InsertUpdate
                    Me.Fill_BillingAccountFunding_InsertUpdate(displaySchema, displayKey)

                Case List
                    Me.Fill_BillingAccountFunding_List(displaySchema, displayKey)

                Case ListSummary
                    Me.Fill_BillingAccountFunding_ListSummary(displaySchema, displayKey)
                ' Shares the summary routine, so ListForBill yields exactly the ListSummary
                ' columns and also sets SkipFillSchema.
                Case ListForBill
                    Me.Fill_BillingAccountFunding_ListSummary(displaySchema, displayKey)

                ' Any key not listed above reaches the throw helper, including Nothing or an empty
                ' string, since neither equals any constant.
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub

        ''' <summary>
        ''' Builds the edit form from the base table's fields. Each field's PermName is compared
        ''' with the literal "GUID" and with boafs.Fn of the listed field constants to choose its
        ''' visibility and read-only mode.
        ''' </summary>
        Private Sub Fill_BillingAccountFunding_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim boafs As New Schema.BillingAccountFunding
            For Each ff As Unique.Utilities.DBField In boafs.DBFields
                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Dim read As Schema.BaseDisplayCustomization.IsReadonly

                Select Case ff.PermName
                    ' GUID is hidden and becomes read-only once the record exists, so new rows can
                    ' still receive a key.
                    Case "GUID"
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        read = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    ' BilledHistoryGUID and UserGuid are kept off the form.
                    Case boafs.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case boafs.Fn(Schema.BillingAccountFunding.Fields.UserGuid)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ' Amount_Due and Receipt_Number can be entered on a new record but become
                    ' read-only for existing ones.
                    Case boafs.Fn(Schema.BillingAccountFunding.Fields.Amount_Due)
                        read = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    Case boafs.Fn(Schema.BillingAccountFunding.Fields.Receipt_Number)
                        read = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    ' Every field not named above is shown and fully editable.
                    Case Else
                        vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        read = Schema.BaseDisplayCustomization.IsReadonly.Editable
                End Select

                ' The base table name is the source of every column here, matching the
                ' SourceSchema the dispatcher set.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, read, boafs.TableName, vis)
            Next
            displaySchema.DisplayTable.TableName = boafs.TableName
        End Sub

        ''' <summary>
        ''' Lists funding rows from the BillingAccountFundingList view and replaces the table schema
        ''' set by the dispatcher. Fields are matched by NameInView instead of PermName because they
        ''' come from ViewFields.
        ''' </summary>
        Private Sub Fill_BillingAccountFunding_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim boafs As New Schema.View.BillingAccountFundingList
            displaySchema.SourceSchema = boafs

            For Each ff As Unique.Utilities.DBField In boafs.ViewFields
                Dim vis As Schema.BaseDisplayCustomization.Visibility
                ' The view's four GUID columns (the row key, billing account, billed history and
                ' user) are hidden, and every other column is shown.
                Select Case ff.NameInView
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.GUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.BillingAccountGUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.BilledHistoryGUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.UserGUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                ' Every list column is read-only for existing records, whether or not it is
                ' visible.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, boafs.ViewName, vis)
            Next

            ' Named after the view, not the base table, so the display table matches the
            ' SourceSchema above.
            displaySchema.DisplayTable.TableName = boafs.ViewName
        End Sub

        ''' <summary>
        ''' Produces the same columns with the same settings as Fill_BillingAccountFunding_List. The
        ''' order of the cases differs, which has no effect, and this routine also sets
        ''' SkipFillSchema.
        ''' </summary>
        Private Sub Fill_BillingAccountFunding_ListSummary(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim boafs As New Schema.View.BillingAccountFundingList
            displaySchema.SourceSchema = boafs

            For Each ff As Unique.Utilities.DBField In boafs.ViewFields
                Dim vis As Schema.BaseDisplayCustomization.Visibility
                Select Case ff.NameInView
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.BilledHistoryGUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.BillingAccountGUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.GUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case boafs.Fn(Schema.View.BillingAccountFundingList.Fields.UserGUID)
                        vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, boafs.ViewName, vis)
            Next

            displaySchema.DisplayTable.TableName = boafs.ViewName
            ' Example: a request for ListSummary or ListForBill ends with SkipFillSchema True,
            ' while List leaves the flag as it found it.
            displaySchema.SkipFillSchema = True
        End Sub


    End Class

    Partial Public Class BillingAccountFundingLocation
        Inherits Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' Backs DisplayClassName and FriendlyName, the same pattern as the other classes.
        ''' </summary>
        Friend Const ClassName As String = "BillingAccountFundingLocation"
        Public Const InsertUpdate As String = "BillingAccountFundingLocation.InsertUpdate"
        Public Const List As String = "BillingAccountFundingLocation.List"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_BillingAccountFundingLocation(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Sets the base table schema, which both routines keep, then routes List or InsertUpdate.
        ''' Any other key throws.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingLocation(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.BillingAccountFundingLocation()
            Select Case displayKey

                Case List
                    Me.Fill_BillingAccountFundingLocation_List(displaySchema, displayKey)
                Case InsertUpdate
                    Me.Fill_BillingAccountFundingLocation_InsertUpdate(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)

            End Select
        End Sub

        ''' <summary>
        ''' The list shows only two columns, fetched from DBFields by field enum instead of by
        ''' looping. The first is the hidden GUID, read-only for existing records. The second is the
        ''' location column, which is visible and editable.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingLocation_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim i As New Schema.BillingAccountFundingLocation

            Fill__SingleField(displaySchema.DisplayTable, displayKey, i.DBFields.Item(Schema.BillingAccountFundingLocation.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, i.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, i.DBFields.Item(Schema.BillingAccountFundingLocation.Fields.Payment_or_Funding_Location), Schema.BaseDisplayCustomization.IsReadonly.Editable, i.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

            ' Set after both columns are added, using the same table name.
            displaySchema.DisplayTable.TableName = i.TableName
        End Sub

        ''' <summary>
        ''' The edit form includes every table field. The field whose PermName equals "GUID" is
        ''' read-only and hidden.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingLocation_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim i As New Schema.BillingAccountFundingLocation
            For Each ff As Unique.Utilities.DBField In i.DBFields
                ' Example: PermName "GUID" gives read-only True and visible False. Any other name,
                ' such as the location column, gives read-only False and visible True.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, FillReadOnlyBooleanToEnum(ff.PermName = "GUID"), i.TableName, FillVisibleBooleanToEnum(ff.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = i.TableName
        End Sub

    End Class

    Partial Public Class BillingAccountFundingType
        Inherits Common.Display.Interfaces.DisplayClassBase

        Friend Const ClassName As String = "BillingAccountFundingType"
        Public Const InsertUpdate As String = "BillingAccountFundingType.InsertUpdate"
        Public Const List As String = "BillingAccountFundingType.List"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_BillingAccountFundingType(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Keeps the base table schema for both keys and throws for any other key.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingType(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.BillingAccountFundingType()
            Select Case displayKey

                Case List
                    Me.Fill_BillingAccountFundingType_List(displaySchema, displayKey)
                Case InsertUpdate
                    Me.Fill_BillingAccountFundingType_InsertUpdate(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)

            End Select
        End Sub

        ''' <summary>
        ''' The list is limited to the hidden GUID and the editable, visible funding type column,
        ''' both taken from DBFields by enum.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingType_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim i As New Schema.BillingAccountFundingType

            Fill__SingleField(displaySchema.DisplayTable, displayKey, i.DBFields.Item(Schema.BillingAccountFundingType.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, i.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, i.DBFields.Item(Schema.BillingAccountFundingType.Fields.Payment_or_Funding_Type), Schema.BaseDisplayCustomization.IsReadonly.Editable, i.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

            displaySchema.DisplayTable.TableName = i.TableName
        End Sub

        ''' <summary>
        ''' Every field of the type table is included, and only the "GUID" field is locked and
        ''' hidden.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingType_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim i As New Schema.BillingAccountFundingType
            For Each ff As Unique.Utilities.DBField In i.DBFields
                ' The two helper calls receive opposite booleans, so no field here can be both
                ' visible and read-only.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, FillReadOnlyBooleanToEnum(ff.PermName = "GUID"), i.TableName, FillVisibleBooleanToEnum(ff.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = i.TableName
        End Sub

    End Class

    Partial Public Class BillingAccountFundingMethod
        Inherits Common.Display.Interfaces.DisplayClassBase

        Friend Const ClassName As String = "BillingAccountFundingMethod"
        Public Const InsertUpdate As String = "BillingAccountFundingMethod.InsertUpdate"
        Public Const List As String = "BillingAccountFundingMethod.List"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_BillingAccountFundingMethod(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Routes List and InsertUpdate against the base method table schema, and throws for any
        ''' other key.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingMethod(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.BillingAccountFundingMethod()
            Select Case displayKey

                Case List
                    Me.Fill_BillingAccountFundingMethod_List(displaySchema, displayKey)
                Case InsertUpdate
                    Me.Fill_BillingAccountFundingMethod_InsertUpdate(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)

            End Select
        End Sub

        ''' <summary>
        ''' The two-column list consists of the hidden GUID, read-only for existing records, and the
        ''' editable, visible funding method column.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingMethod_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim i As New Schema.BillingAccountFundingMethod

            Fill__SingleField(displaySchema.DisplayTable, displayKey, i.DBFields.Item(Schema.BillingAccountFundingMethod.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, i.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, i.DBFields.Item(Schema.BillingAccountFundingMethod.Fields.Payment_or_Funding_Method), Schema.BaseDisplayCustomization.IsReadonly.Editable, i.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

            displaySchema.DisplayTable.TableName = i.TableName
        End Sub

        ''' <summary>
        ''' The edit form covers all method table fields, with the "GUID" field read-only and
        ''' hidden.
        ''' </summary>
        Private Sub Fill_BillingAccountFundingMethod_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim i As New Schema.BillingAccountFundingMethod
            For Each ff As Unique.Utilities.DBField In i.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, FillReadOnlyBooleanToEnum(ff.PermName = "GUID"), i.TableName, FillVisibleBooleanToEnum(ff.PermName <> "GUID"))
            Next
            ' Uses the table name as the display table name, consistent with the SourceSchema set
            ' by the dispatcher.
            displaySchema.DisplayTable.TableName = i.TableName
        End Sub

    End Class

    Partial Public Class BillingCertifiedBills
        Inherits Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' Returned through DisplayClassName and FriendlyName.
        ''' </summary>
        Friend Const ClassName As String = "BillingCertifiedBills"
        Public Const InsertUpdate As String = "BillingCertifiedBills.InsertUpdate"
        Public Const List As String = "BillingCertifiedBills.List"
        ''' <summary>
        ''' Every key still begins with the class name, even the list variants that read from other
        ''' views.
        ''' </summary>
        Public Const ListUnCert As String = "BillingCertifiedBills.List.ListUnCert"
        Public Const ListPeriod As String = "BillingCertifiedBills.List.Period"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_BillingCertifiedBills(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Unlike the other dispatchers, this one sets no SourceSchema before the switch. Each
        ''' routine assigns its own view schema, so an unknown key throws with SourceSchema left
        ''' untouched.
        ''' </summary>
        Private Sub Fill_BillingCertifiedBills(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey

                Case InsertUpdate
                    Me.Fill_BillingCertifiedBills_InsertUpdate(displaySchema, displayKey)
                Case List
                    Me.Fill_BillingCertifiedBills_List(displaySchema, displayKey)
                Case ListUnCert
                    Me.Fill_BillingUncertifiedBills_List(displaySchema, displayKey)
                ' ListUnCert and ListPeriod read from separate view schemas but apply the same
                ' column rules as List.
                Case ListPeriod
                    Me.Fill_BillingPeriod_List(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)

            End Select
        End Sub

        ''' <summary>
        ''' The edit form is built from the certified bills list view instead of a table. Every
        ''' column is read-only for existing records, and unlike the list routines it leaves
        ''' SkipFillSchema unchanged.
        ''' </summary>
        Private Sub Fill_BillingCertifiedBills_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim cbl As New Schema.View.BillingCertifiedBillsList
            displaySchema.SourceSchema = cbl

            For Each ff As Unique.Utilities.DBField In cbl.ViewFields
                ' Visibility depends on data type. In Visual Basic, Not binds more loosely than
                ' Is, so the expression reads Not (DataType Is Guid): Guid columns are hidden and
                ' all others are shown.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, cbl.ViewName, FillVisibleBooleanToEnum(Not ff.DataType Is GetType(System.Guid)))
            Next
            displaySchema.DisplayTable.TableName = cbl.ViewName
        End Sub

        ''' <summary>
        ''' Same view and column rules as InsertUpdate, and it also sets SkipFillSchema.
        ''' </summary>
        Private Sub Fill_BillingCertifiedBills_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim bcbls As New Schema.View.BillingCertifiedBillsList
            displaySchema.SourceSchema = bcbls

            For Each ff As Unique.Utilities.DBField In bcbls.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, bcbls.ViewName, FillVisibleBooleanToEnum(Not ff.DataType Is GetType(System.Guid)))
            Next
            displaySchema.DisplayTable.TableName = bcbls.ViewName
            displaySchema.SkipFillSchema = True

        End Sub
        ''' <summary>
        ''' The uncertified bills list comes from its own view. Guid columns are hidden, all columns
        ''' are read-only for existing records, and SkipFillSchema is set.
        ''' </summary>
        Private Sub Fill_BillingUncertifiedBills_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim cbl As New Schema.View.BillingUncertifiedBillsList
            displaySchema.SourceSchema = cbl

            For Each ff As Unique.Utilities.DBField In cbl.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, cbl.ViewName, FillVisibleBooleanToEnum(Not ff.DataType Is GetType(System.Guid)))
            Next
            displaySchema.DisplayTable.TableName = cbl.ViewName
            displaySchema.SkipFillSchema = True

        End Sub
        ''' <summary>
        ''' The certified period list comes from BillingCertifiedPeriodList and follows the same
        ''' rules: Guid columns hidden, read-only for existing records, SkipFillSchema set.
        ''' </summary>
        Private Sub Fill_BillingPeriod_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim cbl As New Schema.View.BillingCertifiedPeriodList
            displaySchema.SourceSchema = cbl

            For Each ff As Unique.Utilities.DBField In cbl.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, cbl.ViewName, FillVisibleBooleanToEnum(Not ff.DataType Is GetType(System.Guid)))
            Next
            displaySchema.DisplayTable.TableName = cbl.ViewName
            displaySchema.SkipFillSchema = True

        End Sub


    End Class

    Partial Public Class BillingCombinedFinancialSummary
        Inherits Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' Used by DisplayClassName and FriendlyName.
        ''' </summary>
        Friend Const ClassName As String = "BillingCombinedFinancialSummary"
        ''' <summary>
        ''' The only key this class handles itself, in GetDisplayItemClass.
        ''' </summary>
        Public Const List As String = "BillingCombinedFinancialSummary.List"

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
        ''' This class has no fill routine of its own; the base class's FillDisplaySchemaDefault
        ''' builds the schema for any key.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps the List key to a new DisplayList instance. Every other key, including unknown
        ''' ones, goes to the base implementation, which decides what to return or throw.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Common.Display.Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function


    End Class

End Class
End Namespace
