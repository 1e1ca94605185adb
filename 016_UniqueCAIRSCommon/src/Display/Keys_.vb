' Registers display classes that turn string display keys into layout objects and schema layouts
' for billing, funded-program and call views. Each nested class builds its key constants as its
' class name plus a dotted suffix, and reports that name through DisplayClassName, which
' FriendlyName reads. GetDisplayItemClass matches a key exactly against those constants and
' returns a new layout instance, or passes the key to the base class. FillDisplaySchema either
' calls the base default fill or, for the two call classes, fills a DisplaySchemaData by hand.
' That hand-written fill sets SourceSchema first, then adds fields to DisplayTable, then names the
' table, and binds the site, org and account limits last.
Imports Unique
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema


Namespace Display
Partial Public Class Keys
    Partial Public Class BillingFundedProgramImportTemplateColumnMapping
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Every display key is built from ClassName, for example "FundedProgramImportError.List".
        ''' Renaming ClassName changes every key string callers pass in.
        ''' </summary>
        Friend Const ClassName As String = "BillingFundedProgramImportTemplateColumnMapping"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                ' This literal equals ClassName, but the key constants are built from ClassName,
                ' not from this property.
                Return "BillingFundedProgramImportTemplateColumnMapping"
            End Get
        End Property

        ''' <summary>
        ''' Layouts come from the base default fill. Only ArchivedCalls and CallRecord build their
        ''' field lists themselves.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' FriendlyName reads DisplayClassName rather than ClassName, so the friendly text follows
        ''' the literal in the getter above. If that literal changes, both names change, but the key
        ''' strings do not.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' A new DisplayList is built on every call with a matching key, so two callers asking for
        ''' the same key never share one layout object.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
            End Select

            ' Keys not handled above fall through to the base class.
            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class BillingFundedProgramImportTemplateFailureLog
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' ClassName is Friend, but List below is Public Const. Its value
        ''' "BillingFundedProgramImportTemplateFailureLog.List" is fixed at compile time and copied
        ''' into calling code, so callers built against an old name keep the old string until they
        ''' are rebuilt.
        ''' </summary>
        Friend Const ClassName As String = "BillingFundedProgramImportTemplateFailureLog"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "BillingFundedProgramImportTemplateFailureLog"
            End Get
        End Property

        ''' <summary>
        ''' Description returns String.Empty rather than Nothing, so callers can read or concatenate
        ''' it without a null check. The other classes with a Description override do the same.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' The key is passed to the base default fill unchanged; what that fill does with a key
        ''' this class does not declare is up to the base.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Only the exact string "BillingFundedProgramImportTemplateFailureLog.List" gets a
        ''' DisplayList here. Any other key, including Nothing, reaches MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
            End Select

            ' The base result is returned as it is, so what happens for an unknown key is whatever
            ' the base class does with it.
            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class BillingAccountByFundedProgram
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' The single key is "BillingAccountByFundedProgram.List". It is the only string this
        ''' class's GetDisplayItemClass answers without consulting the base.
        ''' </summary>
        Friend Const ClassName As String = "BillingAccountByFundedProgram"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "BillingAccountByFundedProgram"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' With no schema code of its own, this class's field layout for the List key is whatever
        ''' FillDisplaySchemaDefault builds.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' The key is compared to List as a whole string, so
        ''' "BillingAccountByFundedProgram.List.Extra" goes to the base rather than to DisplayList.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class FundedProgramImportError
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' ClassName sets the prefix for this class's List key. A key built with another class's
        ''' ClassName never matches here, even though every class uses the same ".List" suffix.
        ''' </summary>
        Friend Const ClassName As String = "FundedProgramImportError"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "FundedProgramImportError"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' The Select has a single case, so this class can resolve only its List key on its own;
        ''' everything else is left to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class FundedProgramCallTotal
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Produces the key "FundedProgramCallTotal.List". This class shows no other constant.
        ''' </summary>
        Friend Const ClassName As String = "FundedProgramCallTotal"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "FundedProgramCallTotal"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' A matching key returns a fresh DisplayList. A key that differs only in letter case
        ''' matches or not depending on the file's Option Compare setting.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class BillingFundedProgramUnderfundedCostTransfer
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' This class exposes three keys: "BillingFundedProgramUnderfundedCostTransfer.List",
        ''' ".InsertUpdate" and ".List.ByAccount", each matched separately below.
        ''' </summary>
        Friend Const ClassName As String = "BillingFundedProgramUnderfundedCostTransfer"
        Public Const List As String = ClassName & ".List"
        ''' <summary>
        ''' InsertUpdate and List resolve to separate layout classes, so a form change does not
        ''' alter the list layout.
        ''' </summary>
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        ''' <summary>
        ''' The key is "BillingFundedProgramUnderfundedCostTransfer.List.ByAccount". It shares the
        ''' List prefix, but exact matching in GetDisplayItemClass keeps it separate from List.
        ''' </summary>
        Public Const ListByAccount As String = ClassName & ".List.ByAccount"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "BillingFundedProgramUnderfundedCostTransfer"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' All three keys go through the same default fill. The key string is what lets the base
        ''' tell the list, form and by-account layouts apart.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Worked case: the key "BillingFundedProgramUnderfundedCostTransfer.InsertUpdate" equals
        ''' InsertUpdate and returns DisplayInsertUpdate, while "...InsertUpdate " with a trailing
        ''' space matches nothing and goes to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
                Case InsertUpdate : Return New DisplayInsertUpdate()
                Case ListByAccount : Return New DisplayListByAccount()
            End Select

            ' This base call is reached only when none of the three cases returned.
            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class FundedProgramUnderfundedTransfersByAccount
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' This is a separate class with its own prefix, so its List key
        ''' "FundedProgramUnderfundedTransfersByAccount.List" never collides with the ListByAccount
        ''' key of the cost-transfer class above.
        ''' </summary>
        Friend Const ClassName As String = "FundedProgramUnderfundedTransfersByAccount"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "FundedProgramUnderfundedTransfersByAccount"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Only List is mapped here. This class declares no by-account key of its own.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class BillingFundedProgramPartialTransferResolutionMain
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' List and InsertUpdate share the prefix
        ''' "BillingFundedProgramPartialTransferResolutionMain", so the two keys differ only in
        ''' their suffix.
        ''' </summary>
        Friend Const ClassName As String = "BillingFundedProgramPartialTransferResolutionMain"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "BillingFundedProgramPartialTransferResolutionMain"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' List returns DisplayList and InsertUpdate returns DisplayInsertUpdate. These are
        ''' separate objects built per call, so a change to one layout does not touch the other.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
                Case InsertUpdate : Return New DisplayInsertUpdate()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class BillingFundedProgramPartialTransferResolutionDetail
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' The detail class carries only a List key,
        ''' "BillingFundedProgramPartialTransferResolutionDetail.List". Its prefix differs from the
        ''' Main class, so a Main key passed here does not match.
        ''' </summary>
        Friend Const ClassName As String = "BillingFundedProgramPartialTransferResolutionDetail"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "BillingFundedProgramPartialTransferResolutionDetail"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' A Main key such as "BillingFundedProgramPartialTransferResolutionMain.List" passed here
        ''' matches no case and goes to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class FundedProgramDynamicBillingFB60
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Two keys are built: "FundedProgramDynamicBillingFB60.List" and
        ''' "FundedProgramDynamicBillingFB60.List.ByFunded". The second begins with the first, but
        ''' only exact matches count below.
        ''' </summary>
        Friend Const ClassName As String = "FundedProgramDynamicBillingFB60"
        Public Const List As String = ClassName & ".List"
        Public Const ListByFunded As String = ClassName & ".List.ByFunded"

#Region "Display Class Implementation"
        ''' <summary>
        ''' The literal returned here must stay equal to ClassName if callers expect
        ''' DisplayClassName to match the key prefix. Nothing in this class ties the two together.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "FundedProgramDynamicBillingFB60"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' The plain List key returns DisplayList. The longer ".List.ByFunded" key is checked as
        ''' its own whole string and never falls into the List case.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
                ' The ".List.ByFunded" key gets the group-by-funded layout rather than the plain
                ' list.
                Case ListByFunded : Return New DisplayListGroupByFunded()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class FundedProgramDynamicBillingFV50
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Gives "FundedProgramDynamicBillingFV50.List" and
        ''' "FundedProgramDynamicBillingFV50.List.ByFunded". Because the prefix differs, an FB60 key
        ''' passed to this class goes to the base.
        ''' </summary>
        Friend Const ClassName As String = "FundedProgramDynamicBillingFV50"
        Public Const List As String = ClassName & ".List"
        Public Const ListByFunded As String = ClassName & ".List.ByFunded"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "FundedProgramDynamicBillingFV50"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Select Case stops at the first case that matches. No two of these keys are equal, so the
        ''' order of the cases does not change the result.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList()
                ' This class maps the same two keys to the same layout classes as
                ' FundedProgramDynamicBillingFB60, but each resolves against its own class.
                Case ListByFunded : Return New DisplayListGroupByFunded()
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    Partial Public Class ActiveCalls
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' ActiveCalls declares nine keys, all beginning "ActiveCalls.List", and each one is mapped
        ''' by a case in GetDisplayItemClass below.
        ''' </summary>
        Friend Const ClassName As String = "ActiveCalls"
        Public Const List As String = ClassName & ".List"
        Public Const ListForBillReport As String = ClassName & ".List.ForBillReport"
        Public Const ListForImportProject As String = ClassName & ".List.ForImportProject"
        Public Const ListForImportProjectGroup As String = ClassName & ".List.ForImportProjectGroup"
        Public Const ListMissingUnbilledAuthorizations As String = ClassName & ".List.MissingUnbilledAuthorizations"
        Public Const ListMissingUnbilledCallRecordAccounts As String = ClassName & ".List.MissingUnbilledCallRecordAccounts"
        Public Const ListMissingUnbilledCallRecordAccountsDetails As String = ClassName & ".List.MissingUnbilledCallRecordAccountsDetails"
        ''' <summary>
        ''' The ListSP key string is "ActiveCalls.List.SP", with the suffix in upper case. String
        ''' matching in Select Case depends on the compare mode, so keep the case as written.
        ''' </summary>
        Public Const ListSP As String = ClassName & ".List.SP"
        Public Const ListLastCall As String = ClassName & ".List.LastCall"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "ActiveCalls"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' None of the nine keys has a schema built here; the base default fill receives each key
        ''' as passed.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Each Case is an exact string match, so List.MissingUnbilledCallRecordAccounts does not
        ''' match its ...Details key. The order of the cases does not matter because no two keys are
        ''' equal.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            ' Worked case: "ActiveCalls.List.MissingUnbilledAuthorizations" returns
            ' DisplayMissingUnbilledAuthorizations, while "ActiveCalls.List.LastCall" returns
            ' DisplayLastCall. A key not among the nine reaches MyBase.
            Select Case displayKey
                Case List : Return New DisplayList()
                Case ListForBillReport : Return New DisplayListForBillReport()
                Case ListForImportProject : Return New DisplayListForImportProject()
                Case ListForImportProjectGroup : Return New DisplayListForImportProjectGroup()
                Case ListMissingUnbilledAuthorizations : Return New DisplayMissingUnbilledAuthorizations()
                Case ListSP : Return New DisplayListSP()
                Case ListMissingUnbilledCallRecordAccounts : Return New DisplayMissingUnbilledCallRecordAccounts()
                Case ListMissingUnbilledCallRecordAccountsDetails : Return New DisplayMissingUnbilledCallRecordAccountsDetails()
                Case ListLastCall : Return New DisplayLastCall()
            End Select

            ' Reached for keys outside the nine constants above, including Nothing or an empty
            ' string.
            Return MyBase.GetDisplayItemClass(displayKey)

        End Function
#End Region
    End Class

    ''' <summary>
    ''' ArchivedCalls builds its List layout from the archive view and declares no
    ''' GetDisplayItemClass override, so lookup by key is left to DisplayClassBase.
    ''' </summary>
    Public Class ArchivedCalls
        Inherits Interfaces.DisplayClassBase
        Friend Const ClassName As String = "ArchivedCalls"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "ArchivedCalls"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' This class replaces the default fill with its own, and any key it does not handle
            ' throws.
            Fill_ArchivedCalls(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Sets the source schema, then sends each key to a layout builder. At present that is only
        ''' List.
        ''' </summary>
        Private Sub Fill_ArchivedCalls(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' SourceSchema supplies the TableOrViewName passed to each field in
            ' Fill_ArchivedCalls_List, so it must be set before that call.
            displaySchema.SourceSchema = New CallRecordArchiveList()
            Select Case displayKey
                Case List : Fill_ArchivedCalls_List(displaySchema, displayKey)
                ' Any key other than List throws instead of falling back to a default layout, so a
                ' new key constant on this class needs its own Case here.
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' The fields come from objView.ViewFields, so adding a column to the archive view adds a
        ''' display field here with no code change. Guid-typed columns and Duration are the
        ''' exceptions, and stay hidden.
        ''' </summary>
        Private Sub Fill_ArchivedCalls_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' A second view instance is used for field lookup. Its ViewName, not SourceSchema,
            ' names the display table.
            Dim objView As New CallRecordArchiveList
            ' Worked case: a field whose DataType is Guid gets FalseValue visibility. Duration
            ' also gets FalseValue, through the name check against objView.Fn. Any other field,
            ' such as a text column, gets TrueValue. Every field gets ForExistingRecords
            ' read-only.
            For Each field As Unique.Utilities.DBField In objView.ViewFields
                ' Every archive view field is added read-only for existing records. Guid-typed
                ' fields and Duration are hidden and all others are shown, so SiteGUID, OrgGUID
                ' and BACGUID stay in the table for the limits below but are never displayed.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, If(field.DataType Is GetType(Guid), BaseDisplayCustomization.Visibility.FalseValue, If(field.NameInView = objView.Fn(CallRecordArchiveList.Fields.Duration), BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.Visibility.TrueValue)))
            Next
            ' The table name is set after all fields are added. Each field was already given
            ' SourceSchema.TableOrViewName as its own table name.
            displaySchema.DisplayTable.TableName = objView.ViewName
            ' Site, org and account filtering is bound to the archive view fields after the field
            ' loop has added them to the display table.
            displaySchema.SetLimitBySite(objView.ViewFieldItem(CallRecordArchiveList.Fields.SiteGUID))
            ' The org limit uses the same objView instance as the site limit, so all three limits
            ' point at field items of the view that supplied the fields.
            displaySchema.SetLimitByOrg(objView.ViewFieldItem(CallRecordArchiveList.Fields.OrgGUID))
            ' BACGUID was added to the display table hidden because it is a Guid, yet it still
            ' drives the account limit.
            displaySchema.SetLimitByAccount(objView.ViewFieldItem(CallRecordArchiveList.Fields.BACGUID))
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' CallRecord fills two layouts by hand from the CallRecord table schema: an editable form
    ''' built from every table field, and a fixed read-only list.
    ''' </summary>
    Public Class CallRecord
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' These are the only two keys Fill_CallRecord accepts: "CallRecord.InsertUpdate" and
        ''' "CallRecord.List".
        ''' </summary>
        Friend Const ClassName As String = "CallRecord"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Const List As String = ClassName & ".List"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return "CallRecord"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' This replaces the base default fill entirely, so the layouts for both keys depend only
        ''' on the code below.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_CallRecord(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Each call starts from a new Schema.CallRecord as SourceSchema. The list branch then
        ''' swaps in its own instance.
        ''' </summary>
        Private Sub Fill_CallRecord(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.CallRecord
            Select Case displayKey
                Case InsertUpdate : Fill_CallRecord_InsertUpdate(displaySchema, displayKey)
                Case List : Fill_CallRecord_List(displaySchema, displayKey)
                ' Unknown keys throw. This class has no GetDisplayItemClass override, so only the
                ' two keys named here can be filled.
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Builds the form from every column in theSchemaObject.DBFields, in the order that
        ''' collection returns them.
        ''' </summary>
        Private Sub Fill_CallRecord_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' This instance is separate from the SourceSchema set in Fill_CallRecord. Only its
            ' DBFields and TableName are used here.
            Dim theSchemaObject As New Schema.CallRecord
            Dim theField As Unique.Utilities.DBField
            ' Worked case: for PermName "GUID", FillReadOnlyBooleanToEnum gets True and
            ' FillVisibleBooleanToEnum gets False. For any other PermName the two get False and
            ' True. The "=" and "<>" tests follow the file's Option Compare setting.
            For Each theField In theSchemaObject.DBFields
                ' Only the field whose PermName is exactly "GUID" is read-only and hidden. Every
                ' other CallRecord column is editable and visible in the insert/update form, so a
                ' new table column shows up as editable with no change here.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, theField, _
                                       Keys.FillReadOnlyBooleanToEnum(theField.PermName = "GUID"), _
                                       theSchemaObject.TableName, _
                                       Keys.FillVisibleBooleanToEnum(theField.PermName <> "GUID"))
            Next
            ' The form's display table takes the underlying table name, whereas the archive list
            ' uses the view name.
            displaySchema.DisplayTable.TableName = theSchemaObject.TableName
        End Sub

        ''' <summary>
        ''' Unlike the form, this list adds a fixed set of named fields, so a new table column does
        ''' not appear here until a Fill__SingleField line is added for it.
        ''' </summary>
        Private Sub Fill_CallRecord_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' Fill_CallRecord has already set a SourceSchema. It is replaced here so that the
            ' source schema and the field lookups share one instance.
            Dim sourceSchema As New Unique.CAIRS.Common.Schema.CallRecord()
            ' Assigning this instance means later reads of displaySchema.SourceSchema see the same
            ' object that supplies the fields and limit columns below.
            displaySchema.SourceSchema = sourceSchema
            Dim viewCallRecordList As New View.CallRecordList
            ' GUID goes into the display table but stays hidden, so the record key is present in
            ' each row without being shown.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.GUID), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
            ' BACGUID is visible in this list, while the archive list hides every Guid-typed
            ' field, including BACGUID.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.BACGUID), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            ' Every list field uses ForExistingRecords read-only and sourceSchema.TableName. Only
            ' the visibility argument differs, and GUID alone is passed FalseValue.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Call_Date), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Extension), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Call_Type), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Auth_Code), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.State), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Country), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.City), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            ' Each field is looked up by the CallRecord.Fields enum on sourceSchema, so renaming a
            ' column in the schema does not need a change to this line.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Called_Number), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Trunk), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            ' Cost and Duration come in next, so the list shows both the charge and the length of
            ' each call.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Cost), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            ' Duration is visible here but hidden in the archived calls list, so the two call
            ' lists differ on this column.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.Duration), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            ' BilledHistoryGUID is shown as a raw Guid column; only GUID is hidden in this layout.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sourceSchema(Schema.CallRecord.Fields.BilledHistoryGUID), _
                                   BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                   sourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

            ' The list display table takes the table name, just as the InsertUpdate form does.
            displaySchema.DisplayTable.TableName = sourceSchema.TableName
            ' The flag is set directly as well as through SetLimitBySite below. The archived list
            ' relies on SetLimitBySite alone.
            displaySchema.LimitBySite = True
            ' The site, org and account limits use the same sourceSchema instance the fields were
            ' read from.
            displaySchema.SetLimitBySite(sourceSchema(Schema.CallRecord.Fields.SiteGUID))
            ' The org limit comes from OrgGUID on the same schema instance. OrgGUID is not among
            ' the fields added above.
            displaySchema.SetLimitByOrg(sourceSchema(Schema.CallRecord.Fields.OrgGUID))
            ' BACGUID serves both as a visible column and as the account limit field, so a change
            ' to either role touches the same field.
            displaySchema.SetLimitByAccount(sourceSchema(Schema.CallRecord.Fields.BACGUID))
        End Sub

#End Region
    End Class

    Partial Public Class PortalManagerCalls
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' This declaration has no key constants and overrides only DisplayClassName and
        ''' Description.
        ''' </summary>
        Friend Const ClassName As String = "PortalManagerCalls"

#Region "Display Class Implementation"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                ' The returned literal matches ClassName. No key strings are built from ClassName
                ' in this class.
                Return "PortalManagerCalls"
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                ' As in the classes above, an empty Description is returned rather than Nothing.
                Return String.Empty
            End Get
        End Property
#End Region

    End Class

End Class


End Namespace
