' Builds the SQL text and column metadata for several database views covering billing accounts,
' addresses and work order activity. It also holds helper classes that return reusable SQL
' fragments as strings. Each view class that has a GetFields method builds one DBFieldCollection
' on first use, and the aliases in that collection are the names of its Fields enum members.
' CreateViewSelectQueryText turns the collection into a SELECT list and then appends FROM and join
' clauses. Fn and ViewFieldItem look columns up by those same enum names, and the static helpers
' splice caller-supplied column expressions into CASE, CAST and sum expressions.
Imports Unique.CoreBase.Root
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class UnofficialAccountBillingListView
        Implements IClsDatabaseView
        Implements IClsDataDefinition



        ''' <summary>
        ''' Returns the same value as ViewName, so callers get one name whether they use the
        ''' data-definition interface or the view interface.
        ''' </summary>
        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ViewName
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Shared builders of SQL cost expressions; the arguments are column names or expressions and
    ''' are inserted into the text as given, without quoting.
    ''' </summary>
    Public Class EquipmentServiceUtil

        ''' <summary>
        ''' Prefers the adjusted cost and falls back to the fixed cost only when the adjusted one is
        ''' NULL. For example, "F" and "A" give "(CASE WHEN A IS NULL THEN F ELSE A END)".
        ''' </summary>
        Public Shared Function ResolvedCostExpression(ByVal fnFixedCost As String, ByVal fnAdjustedCost As String) As String
            Return "(CASE WHEN " + fnAdjustedCost + " IS NULL THEN " + fnFixedCost +
            " ELSE " + fnAdjustedCost + " END)"
        End Function

        ''' <summary>
        ''' Same fallback as ResolvedCostExpression, but each branch is multiplied by the quantity.
        ''' For example, fixed 10, adjusted NULL and quantity 3 give 30, while adjusted 8 gives 24.
        ''' </summary>
        Public Shared Function ResolvedCostExpressionWithQuantity(ByVal fnFixedCost As String, ByVal fnAdjustedCost As String, ByVal fnQuantity As String) As String
            Return "(CASE WHEN " + fnAdjustedCost + " IS NULL THEN " + fnFixedCost + "*" + fnQuantity +
            " ELSE " + fnAdjustedCost + "*" + fnQuantity + " END)"
        End Function

        ''' <summary>
        ''' Has no fixed-cost fallback, so under SQL NULL arithmetic a NULL adjusted cost or
        ''' quantity makes the whole product NULL.
        ''' </summary>
        Public Shared Function ResolvedForeignCostExpressionWithQuantity(ByVal fnAdjustedCost As String, ByVal fnQuantity As String) As String
            Return fnAdjustedCost + "*" + fnQuantity
        End Function

    End Class


    ''' <summary>
    ''' View joining billing accounts to their addresses and address types. Its column list comes
    ''' from GetFields, and its join text comes from CreateViewSelectQueryText.
    ''' </summary>
    Public Class BillingAccountAddressView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        'implement this to allow ADO to retrieve DB Fields
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Shared by ViewName and TableOrViewName, so both interfaces report the same view name.
        ''' </summary>
        Public Const ViewNameShared As String = "BillingAccountAddressView"

        ''' <summary>
        ''' Declares that the view depends on the BillingAccount and Address action classes.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schemaInfo As New Meta.DBSchema.MetaSchemaProperties
            schemaInfo.ActionClass.Add("BillingAccount")
            schemaInfo.ActionClass.Add("Address")

            Return schemaInfo
        End Function

        ''' <summary>
        ''' Builds the SELECT list from ViewFields and then the joins, writing each Fn call with
        ''' True, unlike GetFields, which uses False. The right outer join keeps every address even
        ''' when it has no address type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim addressSchema As New Address
                Dim billingAccountAddressAssocSchema As New BillingAccountAddressAssoc
                Dim addressTypeSchema As New AddressType
                Dim billingAccountSchema As New BillingAccount

                ' Starts as False because VB Booleans default to False. It is set after the first
                ' field is written, so every later field is preceded by a comma and the list never
                ' starts with one.
                Dim first As Boolean
                Dim dbField As DBField

                Dim sb As New System.Text.StringBuilder(1500)

                sb.Append("SELECT ")

#Region "Field List"
                For Each dbField In Me.ViewFields
                    If first Then sb.Append(",")
                    sb.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    first = True
                Next
#End Region

                sb.Append(FROM + addressTypeSchema.TableName)

                sb.Append(RIGHTOUTERJOIN + addressSchema.TableName + [ON])
                sb.Append(addressTypeSchema.Fn(AddressType.Fields.GUID, True) + EQUAL + addressSchema.Fn(Address.Fields.Address_Type, True))

                ' The left join and the right join that follow produce nested ON clauses. The
                ' association is first right-joined to BillingAccount on the billing account GUID.
                ' That pair is then left-joined onto the address side by address GUID, so the
                ' second ON closes the outer join.
                sb.Append(" LEFT OUTER JOIN " + billingAccountAddressAssocSchema.TableName)
                sb.Append(RIGHTOUTERJOIN + billingAccountSchema.TableName + [ON])
                sb.Append(billingAccountAddressAssocSchema.Fn(BillingAccountAddressAssoc.Fields.BillingAccountGUID, True) + EQUAL + billingAccountSchema.Fn(BillingAccount.Fields.GUID, True) + [ON])
                sb.Append(addressSchema.Fn(Address.Fields.GUID, True) + EQUAL + billingAccountAddressAssocSchema.Fn(BillingAccountAddressAssoc.Fields.AddressGUID, True))

                Dim sqlQuery As String = sb.ToString()

                Return sqlQuery
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum member name, which is the alias GetFields gives the column, so it can
        ''' be used directly in queries against this view.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As View.BillingAccountAddressView.Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Maps each source column to a view alias taken from the Fields enum; the Zip_Postal
        ''' column, for example, is exposed as Zip. It assigns m_DbFields itself as well as
        ''' returning the collection, so the cache is filled either way.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim addressSchema As New Address
            Dim billingAccountAddressAssocSchema As New BillingAccountAddressAssoc
            Dim addressTypeSchema As New AddressType
            Dim billingAccountSchema As New BillingAccount

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(billingAccountSchema.TableName, billingAccountSchema.Fn(BillingAccount.Fields.GUID, False), BillingAccountAddressView.Fields.BillingAccountGUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(addressSchema.TableName, addressSchema.Fn(Address.Fields.GUID, False), BillingAccountAddressView.Fields.AddressGUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(billingAccountSchema.TableName, billingAccountSchema.Fn(BillingAccount.Fields.Account_Number, False), BillingAccountAddressView.Fields.Account_Number.ToString(), GetType(String)))
            m_DbFields.Add(New DBField(addressSchema.TableName, addressSchema.Fn(Address.Fields.Street, False), BillingAccountAddressView.Fields.Street.ToString(), GetType(String)))
            m_DbFields.Add(New DBField(addressSchema.TableName, addressSchema.Fn(Address.Fields.City, False), BillingAccountAddressView.Fields.City.ToString(), GetType(String)))
            m_DbFields.Add(New DBField(addressSchema.TableName, addressSchema.Fn(Address.Fields.State_Province, False), BillingAccountAddressView.Fields.State_Province.ToString(), GetType(String)))
            m_DbFields.Add(New DBField(addressSchema.TableName, addressSchema.Fn(Address.Fields.Zip_Postal, False), BillingAccountAddressView.Fields.Zip.ToString(), GetType(String)))
            m_DbFields.Add(New DBField(addressSchema.TableName, addressSchema.Fn(Address.Fields.ZipPlus4, False), BillingAccountAddressView.Fields.ZipPlus4.ToString(), GetType(String)))
            m_DbFields.Add(New DBField(addressTypeSchema.TableName, addressTypeSchema.Fn(AddressType.Fields.Address_Type, False), BillingAccountAddressView.Fields.Address_Type.ToString(), GetType(String)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Built once and then cached; DataFields shares the same m_DbFields, so both interfaces
        ''' return one collection instance.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' If m_DbFields is empty, it fills it through ViewFields and then looks the field up by
        ''' the enum name, which matches the alias set in GetFields.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.BillingAccountAddressView.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields

                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Shares the lazy m_DbFields cache with ViewFields.
        ''' </summary>
        Public ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Builds a relationship on a fresh view instance, keyed on AddressGUID and displaying
        ''' Street. VB's &lt;&gt; treats Nothing as an empty string, so a null or empty
        ''' customTranslatedFieldName leaves the relationship's own name unchanged.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional ByVal limitDropdownResults As Boolean = True, Optional ByVal customTranslatedFieldName As String = Nothing) As DBField.SchemaRelationship

            Dim schema As New BillingAccountAddressView
            Dim displayFields(0) As String
            displayFields(0) = BillingAccountAddressView.Fields.Street.ToString()
            Dim rel As New DBField.SchemaRelationship(schema, BillingAccountAddressView.Fields.AddressGUID.ToString, limitDropdownResults, displayFields)
            If customTranslatedFieldName <> Nothing Then
                rel.CustomTranslatedFieldName = customTranslatedFieldName
            End If
            Return rel
        End Function

        Public Enum Fields
            BillingAccountGUID
            AddressGUID
            Account_Number
            Street
            City
            State_Province
            Zip
            ZipPlus4
            Address_Type
        End Enum

    End Class

    ''' <summary>
    ''' Describes summary columns that belong to no table. It implements neither view interface and
    ''' has no SELECT builder, so it only supplies column names and types.
    ''' </summary>
    Public Class BillingAccountFundingListSummary

        Private m_DbFields As DBFieldCollection

        Public Enum Fields
            Transactions
            Total_Amount_Due
            Total_Amount_Collected
            ' The summed interest (018 BillingAccountFunding's summary list).
            InterestPayment
        End Enum

        Public Const ViewNameShared As String = "BillingAccountFundListSummary"

        ''' <summary>
        ''' With removeUnderscores set, it turns names into captions: Total_Amount_Due becomes
        ''' "Total Amount Due", while InterestPayment comes back unchanged.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal removeUnderscores As Boolean = False) As String
            Get
                If removeUnderscores Then
                    Return Replace(whichField.ToString, "_", Space(1))
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Each field has an empty table name and uses the enum name for both the column and the
        ''' alias, because these are computed summary values. Transactions is an Int32, and the
        ''' three amount columns are Decimal.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(String.Empty, Fields.Transactions.ToString(), Fields.Transactions.ToString(), GetType(System.Int32)))

            m_DbFields.Add(New DBField(String.Empty, Fields.Total_Amount_Due.ToString(), Fields.Total_Amount_Due.ToString(), GetType(System.Decimal)))

            m_DbFields.Add(New DBField(String.Empty, Fields.Total_Amount_Collected.ToString(), Fields.Total_Amount_Collected.ToString(), GetType(System.Decimal)))

            m_DbFields.Add(New DBField(String.Empty, Fields.InterestPayment.ToString(), Fields.InterestPayment.ToString(), GetType(System.Decimal)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily builds and caches the collection on the first call.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Ensures the cache exists and then looks the field up by its enum name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.BillingAccountFundingListSummary.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields

                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName() As String
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Bundles ready-made schema instances so that circuit view builders can reference many tables
    ''' through one object.
    ''' </summary>
    Friend Class CircuitViewSchemaHelper

        Public Circuit As New Circuit
        Public Assign As New Assignment
        Public Segment As New Segment
        Public Account As New BillingAccount
        Public CrossMain As New CrossConnect
        Public CrossJack As New CrossJack
        Public Building As New Building
        ''' <summary>
        ''' The only field declared without New, so it stays Nothing unless assigned. Qualified
        ''' names for the second building go through AltNameCrossBuilding and FnCrossBuildingFull
        ''' instead.
        ''' </summary>
        Public CrossBuilding As Building

        Public Terminal As New Terminal 'The terminal that the circuit lands on
        Public CrossTerminal As New CrossTerminal 'The terminal that next port (JACK or Terminal) connected to, one terminal further from the subscriber

        Public Cable As New ConnectionGroup
        Public Pair As New ConnectionPath
        Public CrossPath As New CrossPath
        Public FirstPath As New View.ConnectivityFirstPath

        'Site-Related Information
        Public Site As New Site
        Public OrgData As New OrgData
        Public CircuitType As New CircuitType

        Public Subscriber As New SubscriberMain
        Public Assoc As New BilledAssignmentCircuitAssoc
        Public BilledAssn As New BilledAssignment
        Public AcctManagement As New BilledAssignmentAccounts


        ''' <summary>
        ''' VB runs the field initializers before this body, so FirstPath already exists when it is
        ''' passed, as the only array member, to Utility.UpdateDbFieldsToReferenceCurrentTable.
        ''' </summary>
        Public Sub New()

            Dim schemasWithDependentFields() As IClsDataDefinition = {Me.FirstPath}
            Utility.UpdateDbFieldsToReferenceCurrentTable(schemasWithDependentFields)

        End Sub

        Public ReadOnly AltNameCrossBuilding As String = "CrossBuilding"
        ''' <summary>
        ''' Qualifies a building field with the alias rather than the table name; for example, a
        ''' member named Name gives "CrossBuilding.Name".
        ''' </summary>
        Public Function FnCrossBuildingFull(whichField As Building.Fields) As String
            Return AltNameCrossBuilding & "." & whichField.ToString
        End Function
    End Class

    ''' <summary>
    ''' Base for percentage views. Subclasses supply ViewName and use AddPercentageField for their
    ''' percentage column, while Fields names the shared columns.
    ''' </summary>
    Public MustInherit Class BaseFillPercentage

        Public MustOverride ReadOnly Property ViewName() As String

        ''' <summary>
        ''' Writes the expression CAST(CAST(CAST(num AS Numeric(10, 2)) / CAST(den AS Numeric(10,
        ''' 2)) * 100 AS Numeric(10, 2)) AS VARCHAR(8)) + '%' followed by the AS alias. For example,
        ''' 3 and 4 give 0.75 * 100, which becomes 75.00 and then the text '75.00%'.
        ''' </summary>
        Protected Sub AddPercentageField(str as Text.StringBuilder, ByVal fnNumerator As String, ByVal fnDenominator As String, ByVal nameInView As String)
            ' Cast/Convert is done because SQL decides to round the initial divisor and
            ' also the final cast to a Numeric is because otherwise FL shows a huge number of
            ' digits (unsure why).
            str.Append("CAST(")
            str.Append("CAST(")
            str.Append("CAST(")
            ' Three CASTs are now open: the outer one to VARCHAR, the middle one to the rounded
            ' percentage, and the inner one to the numerator.
            str.Append(fnNumerator)
            str.Append(" AS Numeric(10, 2))")
            str.Append(" / ")
            str.Append("CAST(")
            str.Append(fnDenominator)
            str.Append(" AS Numeric(10, 2))")
            ' Closes the middle CAST, so the multiplication by 100 is rounded to two decimals
            ' before it is turned into text.
            str.Append(" * 100 AS Numeric(10, 2))")
            ' A NULL numerator or denominator gives a NULL result, and a zero denominator is left
            ' to the database's divide-by-zero handling.
            str.Append(" AS VARCHAR(8)) + '%'")
            str.Append([AS])
            str.Append(nameInView)
        End Sub

        ''' <summary>
        ''' Returns the enum member name, which subclasses use as the column alias.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        Public Enum Fields
            ConnectionGUID
            [Status]
            Total_Paths_In_Group
            Combined_Total
            Percentage_In_Group
        End Enum

    End Class

    ''' <summary>
    ''' View of work order activity entries joined with user details and the work center each entry
    ''' belongs to, including text labels for the status and source codes.
    ''' </summary>
    Public Class WorkOrderActivityView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        'implement this to allow ADO to retrieve DB Fields
        Private m_DbFields As DBFieldCollection

        Public Const ViewNameShared As String = "WorkOrderActivityView"

        Public Enum Fields
            GUID
            OrderGUID
            Activity_Date
            Activity_Note
            User_Name
            User_First_Name
            User_Last_Name
            User_Job_Title
            Order_Status_Value
            Order_Status
            Work_Center_Name
            Work_Center_Status_Value
            Work_Center_Status
            Component_Name
            SrcCode
            UserGUID
            OrderWorkCenterGUID
        End Enum

        ''' <summary>
        ''' Groups the table schemas used by both the join builder and GetFields; each caller
        ''' creates its own fresh instance.
        ''' </summary>
        Private Class ViewSchema

            Public WorkActivity As New WorkOrderActivity
            Public UserLookup As New UserLookup
            Public OrderCenterAssoc As New WorkOrderWorkCenterAssoc
            Public WorkCenter As New WorkCenter
        End Class

        ''' <summary>
        ''' Ties the view to the WorkOrder action class only.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schemaInfo As New Meta.DBSchema.MetaSchemaProperties
            schemaInfo.ActionClass.Add("WorkOrder")

            Return schemaInfo
        End Function

        ''' <summary>
        ''' CreateSelectClause writes the column list, and DAOSqlJoin then appends the joins to the
        ''' same StringBuilder. All three are inner joins, so an activity without a matching user,
        ''' work center association or work center is left out of the view.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim sb As New System.Text.StringBuilder(1500)

                sb.Append(CreateSelectClause(Me.ViewFields, databaseType))

                sb.Append(FROM)

                Dim schema As New ViewSchema

                Dim sqlJoin As New DAOCore.DAOSqlJoin(sb)
                ' Only this first join passes the trailing True; the later joins hang off tables
                ' already named in the clause.
                sqlJoin.AddInnerJoin(schema.WorkActivity.TableName, schema.WorkActivity.Fn(WorkOrderActivity.Fields.UserGUID),
                    schema.UserLookup.TableName, schema.UserLookup.Fn(UserLookup.Fields.GUID), True)
                sqlJoin.AddInnerJoin(schema.WorkActivity.TableName, schema.WorkActivity.Fn(WorkOrderActivity.Fields.OrderWorkCenterGUID),
                    schema.OrderCenterAssoc.TableName, schema.OrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.GUID))
                sqlJoin.AddInnerJoin(schema.OrderCenterAssoc.TableName, schema.OrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID),
                    schema.WorkCenter.TableName, schema.WorkCenter.Fn(WorkCenter.Fields.GUID))

                Dim sqlQuery As String = sb.ToString()

                Return sqlQuery
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal whichField As View.WorkOrderActivityView.Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Most columns copy an existing table field under a new alias. Order_Status and
        ''' Work_Center_Status each appear twice: as the raw value with a _Value suffix, and as a
        ''' string expression that translates the value through the WorkOrderMain.CurrentStatus
        ''' enum. SrcCode is translated the same way through LogSource.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim schema As New ViewSchema
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(schema.WorkActivity.DBFieldItem(WorkOrderActivity.Fields.GUID), Fields.GUID.ToString())
            m_DbFields.Add(schema.WorkActivity.DBFieldItem(WorkOrderActivity.Fields.OrderGUID), Fields.OrderGUID.ToString())
            m_DbFields.Add(schema.WorkActivity.DBFieldItem(WorkOrderActivity.Fields.Activity_Date), Fields.Activity_Date.ToString())
            m_DbFields.Add(schema.WorkActivity.DBFieldItem(WorkOrderActivity.Fields.Activity_Note), Fields.Activity_Note.ToString())

            m_DbFields.Add(schema.UserLookup.DBFieldItem(UserLookup.Fields.User_Name), Fields.User_Name.ToString())
            m_DbFields.Add(schema.UserLookup.DBFieldItem(UserLookup.Fields.First_Name), Fields.User_First_Name.ToString())
            m_DbFields.Add(schema.UserLookup.DBFieldItem(UserLookup.Fields.Last_Name), Fields.User_Last_Name.ToString())
            m_DbFields.Add(schema.UserLookup.DBFieldItem(UserLookup.Fields.User_Job_Title), Fields.User_Job_Title.ToString())

            m_DbFields.Add(schema.WorkActivity.DBFieldItem(WorkOrderActivity.Fields.Order_Status), Fields.Order_Status_Value.ToString())
            ' The enum expression has an empty table name because it is computed. Its alias comes
            ' from Fn, so it stays equal to the enum member name.
            m_DbFields.Add(DBField.CreateStringExpressionDBField(ADOMod.CreateViewFieldFromEnum(String.Empty, schema.WorkActivity.Fn(WorkOrderActivity.Fields.Order_Status), GetType(WorkOrderMain.CurrentStatus)), Fn(Fields.Order_Status)))

            m_DbFields.Add(schema.WorkCenter.DBFieldItem(WorkCenter.Fields.Work_Center_Name), Fields.Work_Center_Name.ToString())
            m_DbFields.Add(schema.WorkActivity.DBFieldItem(WorkOrderActivity.Fields.Work_Center_Status), Fields.Work_Center_Status_Value.ToString())
            m_DbFields.Add(DBField.CreateStringExpressionDBField(ADOMod.CreateViewFieldFromEnum(String.Empty, schema.WorkActivity.Fn(WorkOrderActivity.Fields.Work_Center_Status), GetType(WorkOrderMain.CurrentStatus)), Fn(Fields.Work_Center_Status)))

            ' Built with New DBField rather than copied, and Fn is called with False, giving the
            ' bare column name for this table-qualified field.
            m_DbFields.Add(New DBField(schema.WorkActivity.TableName, schema.WorkActivity.Fn(WorkOrderActivity.Fields.Component_Name, False), Fields.Component_Name.ToString(), GetType(String)))
            m_DbFields.Add(DBField.CreateStringExpressionDBField(ADOMod.CreateViewFieldFromEnum(String.Empty, schema.WorkActivity.Fn(WorkOrderActivity.Fields.SrcCode), GetType(DTO.Table.WorkOrderActivity.LogSource)), Fn(View.WorkOrderActivityView.Fields.SrcCode)))
            m_DbFields.Add(New DBField(schema.WorkActivity.TableName, schema.WorkActivity.Fn(WorkOrderActivity.Fields.UserGUID, False), Fields.UserGUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(schema.WorkActivity.TableName, schema.WorkActivity.Fn(WorkOrderActivity.Fields.OrderWorkCenterGUID, False), Fields.OrderWorkCenterGUID.ToString(), GetType(Guid)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily cached; DataFields below shares the same collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Public ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Base for pending-approval views. Fn gives WorkProject column names, while subclasses must
    ''' supply the names of the computed columns and the count expression.
    ''' </summary>
    Public MustInherit Class WorkProjectPendingApprovalFields
        Default Public ReadOnly Property Fn(ByVal whichField As WorkProject.Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property
        Public MustOverride ReadOnly Property FnTotalPendingApproval As String
        Public MustOverride ReadOnly Property FnBuildingName As String
        Public MustOverride ReadOnly Property FnSite As String

        Public MustOverride ReadOnly Property FnOrganizationName As String
        Public MustOverride ReadOnly Property CountFieldExpr As String
    End Class

    Partial Public Class BillingFieldHelper
        ''' <summary>
        ''' Creates the BilledHistory schema once per helper; the setter is private, so it cannot be
        ''' replaced from outside.
        ''' </summary>
        Public Sub New()
            SchHistory = New BilledHistory
        End Sub

        Private m_schHistory As BilledHistory
        Public Property SchHistory As BilledHistory
            Get
                Return m_schHistory
            End Get
            Private Set(ByVal value As BilledHistory)
                m_schHistory = value
            End Set
        End Property

        ''' <summary>
        ''' The field has an empty table name, a Decimal type and a zero default. With
        ''' IncludeTableNameWhenBuildingTextForDbView turned off, the sum expression is not prefixed
        ''' with a table name when view text is built.
        ''' </summary>
        Public Function CreateNonMissionChargeField() As DBField
            ' Did this instead of using DBFieldCollection.Add() because that doesn't let you specify
            ' all the properties of the DBField instance.
            Dim charge As New DBField(String.Empty, TotalNonMissionChargeFieldDefinition(), False, GetType(Decimal),
                0, DbFieldDefault.DefaultZero)
            charge.IncludeTableNameWhenBuildingTextForDbView = False
            Return charge
        End Function

        ''' <summary>
        ''' Wraps each of the three non-mission charges in ADOMod.SqlIsNull with a "0" fallback
        ''' before adding them, so a single NULL charge does not blank the total. For example, 10,
        ''' NULL and 5 give 15.
        ''' </summary>
        Public Function TotalNonMissionChargeFieldDefinition() As String
            Return ADOMod.SqlIsNull(SchHistory.Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), "0") _
                + "+" + ADOMod.SqlIsNull(SchHistory.Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), "0") _
                + "+" + ADOMod.SqlIsNull(SchHistory.Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), "0")
        End Function

        ''' <summary>
        ''' Mirrors CreateNonMissionChargeField, but uses the mission-funded total.
        ''' </summary>
        Public Function CreateMissionChargeField() As DBField
            ' Did this instead of using DBFieldCollection.Add() because that doesn't let you specify
            ' all the properties of the DBField instance.
            Dim charge As New DBField(String.Empty, TotalMissionChargeFieldDefinition(), False, GetType(Decimal),
                0, DbFieldDefault.DefaultZero)
            charge.IncludeTableNameWhenBuildingTextForDbView = False
            Return charge
        End Function

        ''' <summary>
        ''' Same pattern as the non-mission total: three mission-funded charges, each with a "0"
        ''' fallback, added together.
        ''' </summary>
        Public Function TotalMissionChargeFieldDefinition() As String
            Return ADOMod.SqlIsNull(SchHistory.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge), "0") _
                + "+" + ADOMod.SqlIsNull(SchHistory.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge), "0") _
                + "+" + ADOMod.SqlIsNull(SchHistory.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge), "0")
        End Function
    End Class
End Class
End Namespace
