' Builds the SQL behind reporting views that link organisations, telephone control officers (TCOs)
' and billing accounts. BillingFieldHelper turns BilledHistory columns into computed decimal or
' bit expressions and wraps each one in a DBField that a view can add to its field list; each
' Create… method calls its matching …Definition method for the SQL. BasePortalOrgAggregate gives
' derived classes a shared FROM clause joining organisations, TCOs, subscribers, billing accounts
' and billed history. TCOOrgAccountView and TCOAssociationDetails each build their field
' collection once and cache it in m_DbFields for ViewFields, DataFields and ViewFieldItem.
' CreateViewSelectQueryText passes that collection to CreateSelectClause and then appends its own
' FROM text.
Imports Unique.UtilityBase
Imports System.Data.SqlClient
Imports System.Text
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.Meta
Imports System.Linq

Namespace Schema

    Partial Public Class View

        Partial Public Class BillingFieldHelper

            ''' <summary>
            ''' The returned field holds only an SQL expression, with an empty table name. Every
            ''' Create… method in this class follows this shape: the expression comes from the
            ''' matching definition method, and the type is Decimal, or Boolean for the certified
            ''' flag.
            ''' </summary>
            Public Function CreatePreviousStatementField() As Unique.Utilities.DBField
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           TotalPreviousStatementFieldDefinition(), _
                                                           False, _
                                                           GetType(System.Decimal))
                ' The definition already names its columns through BilledHistory.Fn, so the view
                ' builder is told not to put a table name in front of the whole expression.
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Return Result
            End Function

            ''' <summary>
            ''' A NULL previous balance is read as 0, so a row without one still yields a number
            ''' rather than NULL.
            ''' </summary>
            Public Function TotalPreviousStatementFieldDefinition() As String
                Dim sch As New BilledHistory
                Return ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Previous_Balance), "0")
            End Function

            Public Function CreateReimburableChargeField() As Unique.Utilities.DBField
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           TotalReimburableChargeFieldDefinition(), _
                                                           False, _
                                                           GetType(System.Decimal))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Return Result
            End Function

            ''' <summary>
            ''' Adds the three mission-funded charges, each with NULL read as 0, because in SQL one
            ''' NULL term would make the whole sum NULL. Example: one-time 10, recurring NULL and
            ''' call 5 give 10+0+5 = 15.
            ''' </summary>
            Public Function TotalReimburableChargeFieldDefinition() As String
                Dim sch As New BilledHistory
                Dim str As New System.Text.StringBuilder
                str.Append(ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge), "0"))
                str.Append("+")
                str.Append(ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge), "0"))
                str.Append("+")
                str.Append(ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge), "0"))
                Return str.ToString
            End Function

            Public Function CreateGrandTotalChargeField() As Unique.Utilities.DBField
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           TotalGrandTotalChargeFieldDefinition(), _
                                                           False, _
                                                           GetType(System.Decimal))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Return Result
            End Function

            ''' <summary>
            ''' Adds the adjustment to the total one-time, recurring and call charges; previous
            ''' balance and payment are not part of it. Example: adjustment -5, one-time 20,
            ''' recurring 30 and call NULL give -5+20+30+0 = 45.
            ''' </summary>
            Public Function TotalGrandTotalChargeFieldDefinition() As String
                Dim sch As New BilledHistory
                Dim str As New System.Text.StringBuilder
                str.Append(ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Adjustment_Charge), "0"))
                str.Append("+")
                str.Append(ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Total_OneTime_Charge), "0"))
                str.Append("+")
                str.Append(ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Total_Recurring_Charge), "0"))
                str.Append("+")
                str.Append(ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Total_Call_Charge), "0"))
                Return str.ToString
            End Function

            ''' <summary>
            ''' The field has no table column to take a name from, so newName becomes its column
            ''' name in the view.
            ''' </summary>
            Public Function CreateNonMissionFundedStatementBalanceField(ByVal newName As String) As Unique.Utilities.DBField
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           NonMissionFundedStatementBalanceFieldDefinition(), _
                                                           False, _
                                                           GetType(System.Decimal))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Result.NameInView = newName
                Return Result
            End Function

            ''' <summary>
            ''' Adds the three non-mission-funded charges and the previous balance, then adds the
            ''' adjustment minus the payment, all with NULL read as 0. Example: charges 10, 20 and
            ''' 5, previous balance 100, adjustment 15 and payment 40 give 10+20+5+100+(15-40) =
            ''' 110.
            ''' </summary>
            Private Function NonMissionFundedStatementBalanceFieldDefinition() As String
                Dim ss As New SystemSettings
                Dim sch As New BilledHistory
                Return _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Previous_Balance), "0") & "+" & _
                    "(" & ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Adjustment_Charge), "0") & "-" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Payment), "0") & ")"

            End Function
            Public Function CreateMissionFundedStatementBalanceField(ByVal newName As String) As Unique.Utilities.DBField
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           MissionFundedStatementBalanceFieldDefinition(), _
                                                           False, _
                                                           GetType(System.Decimal))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Result.NameInView = newName
                Return Result
            End Function

            ''' <summary>
            ''' Builds the same three-term sum as TotalReimburableChargeFieldDefinition, so for a
            ''' given row both produce the same value.
            ''' </summary>
            Private Function MissionFundedStatementBalanceFieldDefinition() As String
                Dim ss As New SystemSettings
                Dim sch As New BilledHistory
                Return ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge), "0")

            End Function
            ''' <summary>
            ''' Like the other balance fields, the result is named in the view only through newName.
            ''' </summary>
            Public Function CreateTotalStatementBalanceField(ByVal newName As String) As Unique.Utilities.DBField
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           TotalStatementBalanceFieldDefinition(), _
                                                           False, _
                                                           GetType(System.Decimal))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Result.NameInView = newName
                Return Result
            End Function

            ''' <summary>
            ''' Equals the non-mission-funded balance plus the three mission-funded charges.
            ''' Continuing the example above, with mission-funded charges of 7, 0 and 3, the result
            ''' is 110+10 = 120.
            ''' </summary>
            Public Function TotalStatementBalanceFieldDefinition() As String
                Dim sch As New BilledHistory
                Return _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Previous_Balance), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge), "0") & "+" & _
                    "(" & ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Adjustment_Charge), "0") & "-" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Payment), "0") & ")"
            End Function

            Public Function CreateGrandTotalStatementBalanceField(ByVal newName As String) As Unique.Utilities.DBField
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           GrandTotalStatementBalanceFieldDefinition(), _
                                                           False, _
                                                           GetType(System.Decimal))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Result.NameInView = newName
                Return Result
            End Function

            ''' <summary>
            ''' Returns exactly the expression that MissionFundedStatementBalanceFieldDefinition
            ''' builds.
            ''' </summary>
            Public Function GrandTotalStatementBalanceFieldDefinition() As String
                Dim sch As New BilledHistory
                'Only mission funded charges, because non-mission funded charges are not included in grand total for discounted discrepancy
                Return ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge), "0") & "+" & _
                    ADOMod.SqlIsNull(sch.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge), "0")
            End Function


            ''' <summary>
            ''' Generic form for any single BilledHistory column. For example, Fields.Payment with
            ''' newName "Paid" gives a decimal view column "Paid" that holds the payment, or 0 when
            ''' the payment is NULL.
            ''' </summary>
            Public Function CreateNotNullNumberField(ByVal whichField As BilledHistory.Fields, ByVal newName As String) As Unique.Utilities.DBField
                Dim newFieldValue As String = SqlIsNull(New BilledHistory().Fn(whichField), "0")
                Dim Result As New Unique.Utilities.DBField("", _
                                                           newFieldValue, _
                                                           False, _
                                                           GetType(System.Decimal))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Result.NameInView = newName
                Return Result
            End Function

            ''' <summary>
            ''' Yields bit 0 when BillCertifyGUID is NULL, which is what an outer join produces when
            ''' no certify association row matches, and bit 1 otherwise. Casting to BIT lets the
            ''' column read back as the Boolean type given in CreateIsCertifiedField. The column is
            ''' qualified through schCerified.Fn(…, True), so the instance passed in must name the
            ''' table that the view's FROM clause actually joins.
            ''' </summary>
            Public Function IsCertifiedFieldDefinition(ByVal schCerified As BilledHistoryCertifyAssoc) As String
                Dim str As New StringBuilder
                str.Append("CASE WHEN ")
                str.Append(schCerified.Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID, True))
                str.Append(" IS NULL THEN ")
                str.Append("CAST(0 AS BIT)")
                str.Append(" ELSE ")
                str.Append("CAST(1 AS BIT)")
                str.Append(" END ")

                Return str.ToString
            End Function

            ''' <summary>
            ''' No NameInView is set here, unlike the balance fields, so any view name is left for
            ''' the caller to assign.
            ''' </summary>
            Public Function CreateIsCertifiedField(ByVal schCerified As BilledHistoryCertifyAssoc) As Unique.Utilities.DBField
                Dim def As String = IsCertifiedFieldDefinition(schCerified)
                Dim Result As New Unique.Utilities.DBField(String.Empty, _
                                                           def, _
                                                           False, _
                                                           GetType(System.Boolean))
                Result.IncludeTableNameWhenBuildingTextForDbView = False
                Return Result
            End Function

        End Class

        ''' <summary>
        ''' Holds one helper, CreateFromClause, for derived classes to call while building their
        ''' query text.
        ''' </summary>
        Public MustInherit Class BasePortalOrgAggregate

            ''' <summary>
            ''' Appends FROM and six inner joins to the caller's builder, so the SELECT clause must
            ''' already be in str. The joins run along two chains: OrgData → OrgTCOAssoc → TCOMain →
            ''' TCOSubscribers, and OrgData → BillingAccountOrgAssoc → BillingAccount →
            ''' BilledHistory. Because every join is inner, an organisation appears only if it has a
            ''' TCO with subscribers and an account with billed history. Each combination becomes
            ''' its own row; for example, 2 subscribers and 3 history rows give 6 rows for that
            ''' organisation.
            ''' </summary>
            Protected Sub CreateFromClause(ByVal str As System.Text.StringBuilder)
                Dim orgData As New OrgData
                Dim tco As New TCOMain
                Dim tcoSubscribers As New TCOSubscribers
                Dim orgTCO As New OrgTCOAssoc
                Dim billingAcctOrg As New BillingAccountOrgAssoc
                Dim ba As New BillingAccount
                Dim bh As New BilledHistory

                str.Append(FROM)
                str.Append(ADOMod.SQLInnerJoin(orgData.TableName, orgData.Fn(OrgData.Fields.GUID), orgTCO.TableName, orgTCO.Fn(OrgTCOAssoc.Fields.OrgGUID), True))
                str.Append(ADOMod.SQLInnerJoin(orgTCO.TableName, orgTCO.Fn(OrgTCOAssoc.Fields.TCOGUID), tco.TableName, tco.Fn(TCOMain.Fields.GUID)))
                str.Append(ADOMod.SQLInnerJoin(orgData.TableName, orgData.Fn(OrgData.Fields.GUID), billingAcctOrg.TableName, billingAcctOrg.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID)))
                str.Append(ADOMod.SQLInnerJoin(billingAcctOrg.TableName, billingAcctOrg.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID), ba.TableName, ba.Fn(BillingAccount.Fields.GUID)))
                str.Append(ADOMod.SQLInnerJoin(ba.TableName, ba.Fn(BillingAccount.Fields.GUID), bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID)))
                str.Append(ADOMod.SQLInnerJoin(tco.TableName, tco.Fn(TCOMain.Fields.GUID), tcoSubscribers.TableName, tcoSubscribers.Fn(TCOSubscribers.Fields.TCOGUID)))
            End Sub

        End Class

        ''' <summary>
        ''' Gives one row for each pairing of a TCO with a billing account, where both are linked to
        ''' the same organisation and the account type is not 0.
        ''' </summary>
        Public Class TCOOrgAccountView : Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Each member name serves both as the column alias that GetFields gives its field and
            ''' as the text that Fn returns, so renaming a member renames the view column.
            ''' </summary>
            Public Enum [Fields]
                Telephone_Control_Officer_Grp
                JobTitle
                AccountNumber
                OrgName
                OrgAbbreviation
                OrgCode
                AcctGuid
                ' The GUIDs of the joined TCO and organisation (018 CtrlNumBillingAssociation joins the view to both by them).
                TCOGuid
                OrgGuid
            End Enum

            ''' <summary>
            ''' Shared by ViewFields, DataFields and ViewFieldItem. GetFields fills it on first use,
            ''' and it is not rebuilt for this instance afterwards.
            ''' </summary>
            Private m_DbFields As Unique.Utilities.DBFieldCollection
            ''' <summary>
            ''' ViewName and TableOrViewName both return this constant; SharedViewName holds the
            ''' same text.
            ''' </summary>
            Public Const ViewNameShared As String = "TCOOrgAccountView"
            Public Const SharedViewName As String = "TCOOrgAccountView"

            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim returnValue As New Unique.Meta.DBSchema.MetaSchemaProperties
                returnValue.ActionClass.Add("Subscribers")
                returnValue.ActionClass.Add("Organization")
                returnValue.ActionClass.Add("BillingAccount")
                Return returnValue
            End Function


            ''' <summary>
            ''' The select list comes from the cached ViewFields, and databaseType is used only by
            ''' CreateSelectClause; the FROM and WHERE text does not vary with it.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get


                    Dim Acct As New BillingAccount
                    Dim AccOrg As New BillingAccountOrgAssoc
                    Dim org As New OrgData
                    Dim tco As New TCOMain
                    Dim tco_org As New OrgTCOAssoc

                    Dim str As New StringBuilder(1500)

                    str.Append(CreateSelectClause(ViewFields, databaseType))

                    ' The middle join is nested. BillingAccountOrgAssoc is joined to
                    ' BillingAccount and then to OrgData, and that whole group is joined to
                    ' OrgTCOAssoc by the ON that follows it (OrgTCOAssoc.OrgGUID = OrgData.GUID).
                    ' TCOMain is joined last through OrgTCOAssoc.TCOGUID. The argument list must
                    ' keep the order of placeholders {0} to {12}.
                    str.Append(String.Format(" FROM {0} INNER JOIN
                         {1} INNER JOIN
                         {2} ON  {3} = {4} INNER JOIN
                         {5} ON {6} = 
                            {7} ON {8} = {9} INNER JOIN
                         {10} ON {11} = {12}",
                        tco_org.TableName,
                        AccOrg.TableName,
                        Acct.TableName, AccOrg.Fn(BillingAccountOrgAssoc.Fields.BillingAccountGUID, True), Acct.Fn(BillingAccount.Fields.GUID, True),
                        org.TableName,
                        AccOrg.Fn(BillingAccountOrgAssoc.Fields.OrganizationGUID, True), org.Fn(OrgData.Fields.GUID, True),
                        tco_org.Fn(OrgTCOAssoc.Fields.OrgGUID, True), org.Fn(OrgData.Fields.GUID, True),
                        tco.TableName, tco_org.Fn(OrgTCOAssoc.Fields.TCOGUID, True), tco.Fn(TCOMain.Fields.GUID, True)
                        ))

                    ' The filter comes after all the joins and drops every row whose billing
                    ' account has Account_Type 0.
                    str.Append(WHERE & Acct.Fn(BillingAccount.Fields.Account_Type, True) & " <> 0")

                    Return str.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member's name, with the view name in front when asked. Example:
            ''' Fields.OrgName gives "OrgName", or "TCOOrgAccountView.OrgName" when
            ''' IncludeViewInName is True.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As View.TCOOrgAccountView.Fields, Optional ByVal IncludeViewInName As Boolean = False) As String

                Get
                    Dim Name As String = whichField.ToString()

                    If IncludeViewInName Then Name = ViewName & "." & Name


                    Return Name
                End Get

            End Property

            ''' <summary>
            ''' Fills the cache on the first call, then finds the field by the enum member name,
            ''' which GetFields used as each field's view name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.TCOOrgAccountView.Fields) As Unique.Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                    Return m_DbFields(whichField.ToString)

                End Get
            End Property

            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields

                End Get
            End Property

            ''' <summary>
            ''' Each field pairs a source table, that table's column expression, an alias from the
            ''' Fields enum and a .NET type. Each source table must appear in the FROM text of
            ''' CreateViewSelectQueryText. This method assigns m_DbFields itself, so the caller's
            ''' assignment stores the same instance.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection

                Dim Acct As New BillingAccount
                Dim AccOrg As New BillingAccountOrgAssoc
                Dim org As New OrgData
                Dim tco As New TCOMain

                m_DbFields = New Unique.Utilities.DBFieldCollection



                ' The source column is Telephone_Control_Officer_Group, but the view column is
                ' named Telephone_Control_Officer_Grp after the enum member.
                m_DbFields.Add(New Unique.Utilities.DBField(
                                 tco.TableName,
                                 tco.Fn(TCOMain.Fields.Telephone_Control_Officer_Group),
                                 View.TCOOrgAccountView.Fields.Telephone_Control_Officer_Grp.ToString,
                                 GetType(System.String)
                                ))

                m_DbFields.Add(New Unique.Utilities.DBField(
                                 tco.TableName,
                                 tco.Fn(TCOMain.Fields.Job_Title),
                                 View.TCOOrgAccountView.Fields.JobTitle.ToString,
                                 GetType(System.String)
                                ))
                m_DbFields.Add(New Unique.Utilities.DBField(
                                 Acct.TableName,
                                 Acct.Fn(BillingAccount.Fields.Account_Number),
                                 View.TCOOrgAccountView.Fields.AccountNumber.ToString,
                                 GetType(System.String)
                                ))

                m_DbFields.Add(New Unique.Utilities.DBField(
                                 org.TableName,
                                 org.Fn(OrgData.Fields.Organization_Name),
                                 View.TCOOrgAccountView.Fields.OrgName.ToString,
                                 GetType(System.String)
                                ))
                m_DbFields.Add(New Unique.Utilities.DBField(
                                org.TableName,
                                org.Fn(OrgData.Fields.Abbreviation),
                                View.TCOOrgAccountView.Fields.OrgAbbreviation.ToString,
                                GetType(System.String)
                               ))
                m_DbFields.Add(New Unique.Utilities.DBField(
                                 org.TableName,
                                 org.Fn(OrgData.Fields.Code),
                                 View.TCOOrgAccountView.Fields.OrgCode.ToString,
                                 GetType(System.String)
                                ))

                m_DbFields.Add(New Unique.Utilities.DBField(
                                 Acct.TableName,
                                 Acct.Fn(BillingAccount.Fields.GUID),
                                 View.TCOOrgAccountView.Fields.AcctGuid.ToString,
                                 GetType(System.Guid)
                                ))

                m_DbFields.Add(New Unique.Utilities.DBField(
                                 tco.TableName,
                                 tco.Fn(TCOMain.Fields.GUID),
                                 View.TCOOrgAccountView.Fields.TCOGuid.ToString,
                                 GetType(System.Guid)
                                ))

                m_DbFields.Add(New Unique.Utilities.DBField(
                                 org.TableName,
                                 org.Fn(OrgData.Fields.GUID),
                                 View.TCOOrgAccountView.Fields.OrgGuid.ToString,
                                 GetType(System.Guid)
                                ))

                Return m_DbFields

            End Function

            ''' <summary>
            ''' Both interfaces report the same name, so queries written against the view and
            ''' against the data definition refer to one object.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Goes through ViewFields, so the data-definition interface and the view interface
            ''' share one cached collection.
            ''' </summary>
            Public ReadOnly Property DataFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = ViewFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Starts from TCOMain and uses only LEFT OUTER joins, so every TCO appears at least once,
        ''' with NULLs where it has no customer code, direct account or organisation. The three link
        ''' tables each hang off TCOMain, so rows multiply: a TCO with 2 customer codes, 3 accounts
        ''' and 1 organisation gives 2×3×1 = 6 rows.
        ''' </summary>
        Public Class TCOAssociationDetails : Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' The member names match the source field names that GetFields takes, and
            ''' ViewFieldItem looks fields up by these names.
            ''' </summary>
            Public Enum [Fields]
                GUID
                CustomerCodeGUID
                AccountGUID
                OrgGUID
                Telephone_Control_Officer_Group
                Job_Title
                Customer_Code
                Account_Number
                Organization_Name
                Organization_Path
            End Enum

            Private m_DbFields As Unique.Utilities.DBFieldCollection
            Public Const ViewNameShared As String = "TCOAssociationDetails"
            Public Const SharedViewName As String = "TCOAssociationDetails"

            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim returnValue As New Unique.Meta.DBSchema.MetaSchemaProperties
                returnValue.ActionClass.Add("Subscribers")
                returnValue.ActionClass.Add("Organization")
                returnValue.ActionClass.Add("BillingAccount")
                Return returnValue
            End Function


            ''' <summary>
            ''' BillingAccount joins through TCODirectAccountAssoc, and BillingCustomerCode joins
            ''' last through TCOCustomerCodeAssoc; each ON can refer to its link table because that
            ''' table is joined earlier. Unlike TCOOrgAccountView, no WHERE filter is added.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

                Get
                    Dim tco As New TCOMain
                    Dim tco_cust As New TCOCustomerCodeAssoc
                    Dim cust As New BillingCustomerCode
                    Dim org_tco As New OrgTCOAssoc
                    Dim org As New OrgData
                    Dim tco_acct As New TCODirectAccountAssoc
                    Dim Acct As New BillingAccount

                    Dim str As New StringBuilder(1500)

                    str.Append(CreateSelectClause(ViewFields, databaseType))

                    str.Append(String.Format(" FROM {0} LEFT OUTER JOIN
                         {1}  ON {2} = {3} LEFT OUTER JOIN
                         {4}  ON {5} = {6} LEFT OUTER JOIN
                         {7}  ON {8} = {9} LEFT OUTER JOIN
                         {10}  ON {11} = {12} LEFT OUTER JOIN
                         {13}  ON {14} = {15} LEFT OUTER JOIN
                         {16}  ON {17} = {18}",
             tco.TableName, tco_cust.TableName, tco.Fn(TCOMain.Fields.GUID, True), tco_cust.Fn(TCOCustomerCodeAssoc.Fields.TCOGUID, True),
             tco_acct.TableName, tco.Fn(TCOMain.Fields.GUID, True), tco_acct.Fn(TCODirectAccountAssoc.Fields.TCOGUID, True),
             Acct.TableName, tco_acct.Fn(TCODirectAccountAssoc.Fields.AccountGUID, True), Acct.Fn(BillingAccount.Fields.GUID, True),
             org_tco.TableName, tco.Fn(TCOMain.Fields.GUID, True), org_tco.Fn(OrgTCOAssoc.Fields.TCOGUID, True),
             org.TableName, org_tco.Fn(OrgTCOAssoc.Fields.OrgGUID, True), org.Fn(OrgData.Fields.GUID, True),
             cust.TableName, tco_cust.Fn(TCOCustomerCodeAssoc.Fields.CustomerCodeGUID, True), cust.Fn(BillingCustomerCode.Fields.GUID, True)
             ))
                    Return str.ToString

                End Get
            End Property

            Public Overloads ReadOnly Property Fn(ByVal whichField As View.TCOAssociationDetails.Fields, Optional ByVal IncludeViewInName As Boolean = False) As String

                Get
                    Dim Name As String = whichField.ToString()

                    If IncludeViewInName Then Name = ViewName & "." & Name


                    Return Name
                End Get

            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.TCOAssociationDetails.Fields) As Unique.Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                    Return m_DbFields(whichField.ToString)

                End Get
            End Property

            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields

                End Get
            End Property

            ''' <summary>
            ''' Unlike TCOOrgAccountView, the fields are taken straight from the table schema
            ''' objects instead of being built with aliases, so each keeps its source name.
            ''' UpdateDbFieldsToReferenceCurrentTable is called on all seven instances before any
            ''' field is read from them.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection

                Dim tco As New TCOMain
                Dim tco_cust As New TCOCustomerCodeAssoc
                Dim org_tco As New OrgTCOAssoc
                Dim cust As New BillingCustomerCode
                Dim tco_acct As New TCODirectAccountAssoc
                Dim org As New OrgData
                Dim BillingAccount As New BillingAccount

                UpdateDbFieldsToReferenceCurrentTable(tco, tco_cust, org_tco, cust, tco_acct, org,
                                                      BillingAccount)

                m_DbFields = New Unique.Utilities.DBFieldCollection

                ' The order of these additions is also the order in which the fields sit in the
                ' collection that CreateSelectClause receives.
                m_DbFields.Add(tco(TCOMain.Fields.GUID))
                m_DbFields.Add(tco_cust(TCOCustomerCodeAssoc.Fields.CustomerCodeGUID))
                m_DbFields.Add(tco_acct(TCODirectAccountAssoc.Fields.AccountGUID))
                m_DbFields.Add(org_tco(OrgTCOAssoc.Fields.OrgGUID))
                m_DbFields.Add(tco(TCOMain.Fields.Telephone_Control_Officer_Group))
                m_DbFields.Add(tco(TCOMain.Fields.Job_Title))
                m_DbFields.Add(cust(BillingCustomerCode.Fields.Customer_Code))
                m_DbFields.Add(BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number))
                m_DbFields.Add(org(OrgData.Fields.Organization_Name))
                m_DbFields.Add(org(OrgData.Fields.Organization_Path))

                Return m_DbFields

            End Function

            Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Shares the m_DbFields cache with ViewFields, so both interfaces return the same
            ''' collection.
            ''' </summary>
            Public ReadOnly Property DataFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = ViewFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property TableOrViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class


    End Class

End Namespace
