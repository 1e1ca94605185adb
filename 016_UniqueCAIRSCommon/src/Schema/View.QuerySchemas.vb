' Builds the table-schema objects and SQL text behind several database views. Each nested schema
' class has a constructor that creates the table schemas its view later reads table names and
' qualified field names from, so those objects must exist before any SQL is built. For circuits, a
' subquery class appends an OUTER APPLY to a shared StringBuilder that returns account,
' organization and billing dates for the current circuit. The phone-book classes form a small
' inheritance chain: the base QueryText assembles one SELECT and calls overridable pieces for the
' field label, the displayed values and the mismatch test. Subclasses swap those pieces for GUID
' lookups, subscriber names and telephone-number rules.
Imports Unique.CAIRS.Common
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Cairs.Common.Business
Imports Unique.Utilities.ADOMod
Imports Unique.Remedy.Schema
Imports Unique.CUtil

Namespace Global.Unique.CAIRS.Common.Schema

    Partial Public Class View

        Partial Class CircuitByActiveAccount
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class OuterApplySubQuery
                Implements IClsDataDefinition

                ''' <summary>
                ''' Maps four source columns to the subquery's own Fields names: account number from
                ''' the billing account, organization name, and the billing start and end dates from
                ''' the account-management table. It creates its own CircuitViewSchemaHelper, so the
                ''' table names come from a fresh helper rather than the one passed to
                ''' AddOuterApplyQuery.
                ''' </summary>
                Private Function GetFields() As DBFieldCollection

                    Dim fields As New DBFieldCollection
                    Dim sch As New CircuitViewSchemaHelper

                    fields.Add(sch.Account.DBFieldItem(BillingAccount.Fields.Account_Number), OuterApplySubQuery.Fields.Account_Number.ToString())
                    fields.Add(sch.OrgData(OrgData.Fields.Organization_Name), OuterApplySubQuery.Fields.Organization_Name.ToString())
                    fields.Add(sch.AcctManagement(BilledAssignmentAccounts.Fields.Billing_Start_Date), OuterApplySubQuery.Fields.Billing_Start_Date.ToString())
                    fields.Add(sch.AcctManagement(BilledAssignmentAccounts.Fields.Billing_End_Date), OuterApplySubQuery.Fields.Billing_End_Date.ToString())

                    Return fields

                End Function

                ''' <summary>
                ''' Appends an OUTER APPLY of the form (SELECT … FROM assoc JOIN assignment JOIN
                ''' accounts LEFT JOIN account LEFT JOIN org WHERE …) AS TableOrViewName to str. The
                ''' WHERE clause refers to sch.Circuit, so the caller must already have that circuit
                ''' table in the outer query and pass the same helper, or the correlation names will
                ''' not match.
                ''' </summary>
                Public Sub AddOuterApplyQuery(ByVal sch As CircuitViewSchemaHelper,
                                             ByVal str As StringBuilder,
                                             ByVal databaseType As DBField.EnumDBType)

                    ' Both helpers write straight into str, so the order of Append and join calls
                    ' below is exactly the order of the SQL text.
                    Dim sqlJoin As New DAOSqlJoin(str)
                    Dim func As New DAOSqlFunction(str)

                    ' OUTER APPLY keeps every outer circuit row even when no billing row
                    ' qualifies; the applied columns then come back null.
                    str.Append(OUTERAPPLY)
                    str.Append("(")

                    ' Build query for outer apply subquery

                    str.Append(CreateSelectClause(ReferenceFields,
                                                       databaseType, Nothing, Nothing, False, False, 1))

                    str.Append(FROM)

                    ' Base tables
                    sqlJoin.AddInnerJoin(sch.Assoc.TableName, sch.Assoc.Fn(BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID),
                                        sch.BilledAssn.TableName, sch.BilledAssn.Fn(BilledAssignment.Fields.GUID), True)
                    ' Chains from each billed assignment to its account-management rows by
                    ' BilledAssignmentGUID, so one assignment can yield several rows. The
                    ' charge-type and date filters below narrow them.
                    sqlJoin.AddInnerJoin(sch.BilledAssn.TableName, sch.BilledAssn.Fn(BilledAssignment.Fields.GUID),
                                        sch.AcctManagement.TableName, sch.AcctManagement.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), False)

                    ' Account info
                    sqlJoin.AddLeftOuterJoin(sch.AcctManagement.TableName, sch.AcctManagement.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID),
                                             sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.GUID))

                    ' Organization info
                    sqlJoin.AddLeftOuterJoin(sch.AcctManagement.TableName, sch.AcctManagement.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID),
                                             sch.OrgData.TableName, sch.OrgData.Fn(OrgData.Fields.GUID))

                    ' Where clause

                    str.Append(WHERE)
                    ' Correlates the subquery with the outer row: only associations whose
                    ' CircuitGUID equals the current circuit's GUID are considered. Both names are
                    ' table-qualified.
                    str.Append(SQLCompareFieldExpr(sch.Circuit.Fn(Circuit.Fields.GUID, True), sch.Assoc.Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGUID, True)))

                    str.Append([AND])

                    ' A row passes when its charge type is the view's specific type or
                    ' All_Charges. For a recurring view, Recurring and All rows pass and One_Time
                    ' rows drop out. The parentheses stop the OR from binding to the neighbouring
                    ' ANDs.
                    Dim chargeTypeField = sch.AcctManagement.Fn(BilledAssignmentAccounts.Fields.ChargeType, True)

                    str.Append("(")
                    str.Append(SQLExpr(chargeTypeField, "=", CByte(GetSpecificChargeType()), GetType(Byte)))
                    str.Append([OR])
                    str.Append(SQLExpr(chargeTypeField, "=", CByte(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges), GetType(Byte)))
                    str.Append(")")

                    str.Append([AND])

                    ' Active-date window: the start must be at or before the current date and
                    ' time. The end must be on or after today's date without time, or null for an
                    ' open-ended row. An end date of today at midnight still passes, because it is
                    ' compared with the time-stripped date.
                    Dim startDateField = sch.AcctManagement.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True)
                    Dim endDateField = sch.AcctManagement.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True)

                    str.Append("(")
                    str.Append(SQLExpr(startDateField, "<=", DAOSqlFunction.ReturnGetDateForNow(), GetType(Object)))
                    str.Append([AND])
                    str.Append("(")
                    str.Append(SQLExpr(endDateField, ">=", DAOSqlFunction.ReturnDateWithoutTime(DAOSqlFunction.ReturnGetDateForNow()), GetType(Object)))
                    str.Append([OR])
                    str.Append(SQLExpr(endDateField, " IS ", DBNull.Value, GetType(Object)))
                    ' Closes the inner OR group and the outer date group in one append.
                    str.Append("))")

                    ' Closes the APPLY parenthesis and names the derived table after the view,
                    ' which lets the outer query reference its columns under that name.
                    str.Append(") AS ")
                    str.Append(TableOrViewName)

                End Sub

                ''' <summary>
                ''' Returns Recurring_Charges when IsViewForRecurring is set and One_Time_Charges
                ''' otherwise. All_Charges is added separately in the WHERE clause.
                ''' </summary>
                Private Function GetSpecificChargeType() As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType
                    If IsViewForRecurring Then
                        Return Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges
                    End If

                    Return Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.One_Time_Charges
                End Function

            End Class

        End Class

        Partial Class ComponentSubscriberView
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class QuerySchema

                ''' <summary>
                ''' Creates the subscriber, site, organization, association and TCO schemas the view
                ''' joins; each property must be set before the view asks it for a table name or
                ''' field.
                ''' </summary>
                Sub New()
                    Subscriber = New SubscriberMain
                    Site = New Site
                    Org = New OrgData
                    Assoc = New TCOSubscribers
                    TCO = New TCOMain
                End Sub

            End Class

        End Class

        Partial Class CombinedFillPercentage
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Public Class QuerySchema

                ''' <summary>
                ''' Creates the connection, terminal, building, site and cross-connect schemas used
                ''' by the fill-percentage view.
                ''' </summary>
                Sub New()

                    ConnectionGroup = New ConnectionGroup
                    ConnectionType = New ConnectionType
                    Me.ConnectionMultiple = New ConnectionMultiple
                    Me.Terminal = New Terminal
                    Me.TerminalType = New TerminalType

                    Building = New Building
                    BuildingType = New BuildingType
                    Me.Site = New Site

                    Me.ConnectionPath = New ConnectionPath
                    Me.CrossPath = New CrossPath
                    Me.CrossConnect = New CrossConnect

                    ' CrossASSIGNED is a plain string set to its own name, not a table schema
                    ' object.
                    CrossASSIGNED = "CrossASSIGNED"

                End Sub

            End Class

        End Class


        Partial Class ConnectionPathWithAssignment
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class QuerySchema

                ''' <summary>
                ''' Creates the path, assignment-list and cross-connect schemas for the view.
                ''' </summary>
                Sub New()

                    ConnectPath = New ConnectionPath
                    Me.AssignmentListByPath = New AssignmentListByPath
                    Me.CrossPath = New CrossPath
                    Me.CrossConnect = New CrossConnect

                    ' Runs only after AssignmentListByPath is constructed. Replacing that property
                    ' later would give the view an object that never went through this field
                    ' adjustment.
                    Utility.UpdateDbFieldsToReferenceCurrentTable(Me.AssignmentListByPath)

                End Sub

            End Class

        End Class


        Partial Class ConnectivityListView
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class TheSchema

                ''' <summary>
                ''' Creates every table schema the view joins. It also makes a second
                ''' ConnectionMultiple and TerminalFrame for the incoming side, so the same tables
                ''' can appear twice in one query.
                ''' </summary>
                Sub New()

                    Me.ConnectionPath = New ConnectionPath
                    Me.ConnectionGroup = New ConnectionGroup
                    Me.CrossPath = New CrossPath
                    Me.CrossTerminal = New CrossTerminal
                    Me.CrossConnect = New CrossConnect
                    Me.CrossJack = New CrossJack
                    Me.Terminal = New Terminal
                    Me.Building = New Building
                    Me.Site = New Site

                    Me.ConnectionMultiple = New ConnectionMultiple
                    Me.TerminalFrame = New TerminalFrame

                    ' These are distinct instances from Me.ConnectionMultiple and
                    ' Me.TerminalFrame, so adjusting their fields below leaves the outgoing-side
                    ' schemas untouched.
                    InConnectionMultiple = New ConnectionMultiple
                    InTerminalFrame = New TerminalFrame

                    ' The TnIn properties read Me.ConnectionMultiple and Me.TerminalFrame, so
                    ' those must be assigned above first; otherwise these calls hit a null
                    ' reference.
                    Utility.UpdateDbFieldsToReferenceCurrentTable(InConnectionMultiple, TnInConnectionMultiple)
                    Utility.UpdateDbFieldsToReferenceCurrentTable(InTerminalFrame, TnInTerminalFrame)

                End Sub

                ''' <summary>
                ''' Builds the alias for the incoming-side ConnectionMultiple by prefixing "In_" to
                ''' the base table name. A table named ConnectionMultiple becomes
                ''' In_ConnectionMultiple, which keeps it apart from the outgoing join of the same
                ''' table.
                ''' </summary>
                Public ReadOnly Property TnInConnectionMultiple() As String
                    Get
                        Return String.Concat("In_", Me.ConnectionMultiple.TableName)
                    End Get
                End Property

                ''' <summary>
                ''' Same rule for the incoming-side TerminalFrame: "In_" is prefixed to the base
                ''' table name.
                ''' </summary>
                Public ReadOnly Property TnInTerminalFrame() As String
                    Get
                        Return String.Concat("In_", Me.TerminalFrame.TableName)
                    End Get
                End Property

            End Class
        End Class

        Partial Class BuildingTerminalConnectionPathHelper
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class QuerySchema

                ''' <summary>
                ''' Creates the site, building, terminal, connection and type schemas for the helper
                ''' view.
                ''' </summary>
                Sub New()

                    Site = New Site
                    Building = New Building
                    Terminal = New Terminal
                    ConnectionGroup = New ConnectionGroup
                    ConnectionPath = New ConnectionPath

                    BuildingType = New BuildingType
                    TerminalType = New TerminalType
                    ConnectionType = New ConnectionType

                    Me.ConnectionMultiple = New ConnectionMultiple

                End Sub

            End Class

        End Class

        Partial Class BuildingTerminalConnectionPathRange
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

            Partial Private Class QuerySchema

                ''' <summary>
                ''' This schema wraps a whole BuildingTerminalConnectionPathHelper view instance
                ''' instead of individual tables, which matches the class also implementing
                ''' IClsDependentViews.
                ''' </summary>
                Sub New()

                    BuildingTerminalConnectionPathHelper = New BuildingTerminalConnectionPathHelper

                End Sub

            End Class

        End Class

        Partial Class DirectoryLinePhoneBookLookup
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class QuerySchema

                ''' <summary>
                ''' Creates the directory-line, set, number-plan, cross-connect, button and
                ''' assignment schemas for the phone-book lookup.
                ''' </summary>
                Sub New()

                    DirectoryLine = New DirectoryLine
                    SetMain = New SetMain
                    NumberPlanListing = New NumberPlanListing
                    CrossConnect = New CrossConnect
                    SetButton = New SetButton
                    Assignment = New Assignment

                End Sub

            End Class

        End Class

        Partial Class As5300PhoneBookLookup
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class ViewSchema

                ''' <summary>
                ''' Creates the cross-connect, assignment and AS5300 phone schemas for this lookup.
                ''' </summary>
                Sub New()

                    CrossConnect = New CrossConnect
                    Assignment = New Assignment
                    AS5300Phone = New AS5300Phone

                End Sub


            End Class

        End Class

        Partial Class CiscoPhoneBookLookup
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class ViewSchema

                ''' <summary>
                ''' Creates the number-plan, cross-connect, assignment and Cisco phone, button and
                ''' directory schemas for this lookup.
                ''' </summary>
                Sub New()
                    NumberPlanListing = New NumberPlanListing
                    CrossConnect = New CrossConnect
                    Assignment = New Assignment
                    CiscoPhone = New CiscoPhone
                    CiscoButton = New CiscoButton
                    CiscoDirectory = New CiscoDirectory
                End Sub

            End Class

        End Class

        Partial Class PhoneBookSwitchDirectoryDifference
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class QuerySchema

                ''' <summary>
                ''' Only these two properties are declared here; the constructor also assigns other
                ''' properties declared in the rest of the partial class.
                ''' </summary>
                Public Property PhoneBookListing() As PhoneBookListing
                Public Property Site() As Site


                ''' <summary>
                ''' Every schema that the apply-field classes read must be created here. QueryText
                ''' and its hooks call TableName and Fn on PhoneBookListing, DisplayCustomization,
                ''' FieldCustomization, SetMain, Subscriber, DirectoryLine and NumberPlanListing.
                ''' </summary>
                Sub New()

                    PhoneBookListing = New PhoneBookListing
                    Site = New Site
                    DirectoryLine = New DirectoryLine
                    SetMain = New SetMain
                    NumberPlanListing = New NumberPlanListing
                    CrossConnect = New CrossConnect
                    SetButton = New SetButton
                    Assignment = New Assignment
                    FieldCustomization = New FieldCustomization
                    DisplayCustomization = New DisplayCustomization
                    Subscriber = New SubscriberMain
                    OrganizationPath = New OrgData
                    SitePath = New SitePath
                    Building = New Building

                End Sub

            End Class

            ''' <summary>
            ''' Describes one phone-book column compared with one switch-directory column. The
            ''' reference column is used in the mismatch test, and the display column is what gets
            ''' shown. QueryText yields the field label, the phone-book value and the switch value
            ''' only when the two differ.
            ''' </summary>
            Private Class StandardApplyField
                Public Property PhoneBookFieldName() As String
                Public Property SwitchFullReferenceFieldName() As String
                Public Property SwitchFullDisplayFieldName() As String
                ''' <summary>
                ''' QueryText gives the inner phone-book table this alias, so its columns stay apart
                ''' from the outer query's PhoneBookListing row.
                ''' </summary>
                Public Property InnerPhoneBookAlias() As String = "InnerPhoneBookAlias"

                ''' <summary>
                ''' The inner alias followed by the field name. For Telephone_Number this is
                ''' InnerPhoneBookAlias.Telephone_Number.
                ''' </summary>
                Public ReadOnly Property InnerFullPhoneBookField() As String
                    Get
                        Return String.Concat(InnerPhoneBookAlias, ".", PhoneBookFieldName)
                    End Get
                End Property

                ''' <summary>
                ''' Uses the same switch column for comparison and for display.
                ''' </summary>
                Public Sub New(ByVal p_phoneBookFieldName As PhoneBookListing.Fields,
                               ByVal p_switchFullDirectoryField As String)

                    PhoneBookFieldName = p_phoneBookFieldName.ToString
                    Me.SwitchFullReferenceFieldName = p_switchFullDirectoryField
                    Me.SwitchFullDisplayFieldName = p_switchFullDirectoryField

                End Sub

                ''' <summary>
                ''' Takes separate comparison and display columns for cases where what is shown
                ''' differs from what is matched.
                ''' </summary>
                Public Sub New(ByVal p_phoneBookFieldName As PhoneBookListing.Fields,
                                ByVal p_switchFullReferenceField As String,
                                ByVal p_switchFullDisplayField As String)

                    PhoneBookFieldName = p_phoneBookFieldName.ToString
                    Me.SwitchFullReferenceFieldName = p_switchFullReferenceField
                    Me.SwitchFullDisplayFieldName = p_switchFullDisplayField

                End Sub

                ''' <summary>
                ''' The inner phone-book row is tied to the outer one by GUID, so the text only
                ''' works inside a query that already has PhoneBookListing and the switch tables in
                ''' scope. The first apply finds a custom label. The second fetches the Visible flag
                ''' for display key PhoneBookListing.InsertUpdate and this field name. Visible is
                ''' written unqualified because it is read from the CrossDisplayCustomization apply.
                ''' ISNULL(Visible, 1) = 1 keeps fields that have no customization row.
                ''' </summary>
                Public Overridable Function QueryText(ByVal sch As QuerySchema) As String

                    Dim strSql As String

                    strSql = String.Format("	SELECT {0} AS {1}, 
										{2} AS {3}, 
										{4} AS {5}
								FROM {6} AS {7}
								{8}
								OUTER APPLY (SELECT TOP 1 {9} FROM {10} 
									WHERE {11} = '{12}'
										AND {13} = '{14}') AS CrossDisplayCustomization
								WHERE {15} = {16}.{17} 
									AND {18}
									AND ISNULL({19}, 1) = 1",
                                            QueryText_FieldCustomNameField(sch), 'Custom Field Name
                                            Fields.Field_Name.ToString, 'Field Name
                                            QueryText_PhoneBookDisplayField(sch), 'Phone Book Census Display Field
                                            Fields.Phone_Book_Field_Value.ToString,
                                            QueryText_SwitchDisplayField(sch), 'Switch Directory Display Field
                                            Fields.Switch_Directory_Field_Value.ToString, 'Switch Directory Value Field
                                            sch.PhoneBookListing.TableName, 'Phone Book Table Name
                                            InnerPhoneBookAlias, 'Phone Book Table Alias Name
                                            QueryText_FieldCustomNameApply(sch), 'Reference Field Customization (outer apply)
                                            sch.DisplayCustomization(BaseDisplayCustomization.Fields.Visible, False), 'Display Customization Visible Field
                                            sch.DisplayCustomization.TableName, 'Display Customization Table Name
                                            sch.DisplayCustomization(BaseDisplayCustomization.Fields.DisplayKey, False), 'Display Customization Display Key Field
                                            "PhoneBookListing.InsertUpdate", 'Display Customization Display Key (criteria)
                                            sch.DisplayCustomization(BaseDisplayCustomization.Fields.Field_Name, False), 'Display Customization Field Name
                                            PhoneBookFieldName, 'Phone Book Field Name
                                            sch.PhoneBookListing.Fn(PhoneBookListing.Fields.GUID, True), 'Phone Book GUID
                                            InnerPhoneBookAlias, 'Phone Book Alias
                                            sch.PhoneBookListing.Fn(PhoneBookListing.Fields.GUID), 'Phone Book GUID (unqualified)
                                            QueryText_CustomMatchCriteria(sch), 'Custom Match Criteria
                                            sch.DisplayCustomization(BaseDisplayCustomization.Fields.Visible, False)) 'Display Customization Visible

                    Return strSql

                End Function

                ''' <summary>
                ''' Uses Custom_Field_Name from the CrossFieldCustomization apply, falling back to
                ''' the field name with underscores turned into spaces. Telephone_Number with no
                ''' customization gives Telephone Number.
                ''' </summary>
                Protected Overridable Function QueryText_FieldCustomNameField(ByVal sch As QuerySchema) As String
                    Return String.Format("ISNULL(Custom_Field_Name, '{0}')", PhoneBookFieldName.Replace("_", " "))
                End Function

                ''' <summary>
                ''' Picks one customization row for this field whose table name is either the
                ''' phone-book table or empty. ORDER BY table name DESC sorts the non-empty,
                ''' table-specific row ahead of the blank one, so the specific row wins.
                ''' </summary>
                Protected Overridable Function QueryText_FieldCustomNameApply(ByVal sch As QuerySchema) As String
                    Return String.Format("OUTER APPLY (SELECT TOP 1 Custom_Field_Name FROM {0} 
									WHERE {1} = '{2}' 
										AND ({3} = '{4}' 
											OR {5} = '')
									ORDER BY {6} DESC) AS CrossFieldCustomization",
                                           sch.FieldCustomization.TableName, 'Field Customization
                                           sch.FieldCustomization.Fn(FieldCustomization.Fields.Original_Field_Name), 'Original Field Name
                                           PhoneBookFieldName, 'Phone Book Field Name
                                           sch.FieldCustomization.Fn(FieldCustomization.Fields.Table_Name), 'Table Name
                                           sch.PhoneBookListing.TableName, 'Phone Book Table Name
                                           sch.FieldCustomization.Fn(FieldCustomization.Fields.Table_Name), 'Table Name (empty match)
                                           sch.FieldCustomization.Fn(FieldCustomization.Fields.Table_Name)) 'Table Name (Order By)
                End Function

                ''' <summary>
                ''' By default the phone-book value is shown as-is from the inner alias.
                ''' </summary>
                Protected Overridable Function QueryText_PhoneBookDisplayField(ByVal sch As QuerySchema) As String
                    Return InnerFullPhoneBookField
                End Function

                ''' <summary>
                ''' By default the switch display column is shown as-is.
                ''' </summary>
                Protected Overridable Function QueryText_SwitchDisplayField(ByVal sch As QuerySchema) As String
                    Return SwitchFullDisplayFieldName
                End Function

                ''' <summary>
                ''' Treats null and empty as equal. Null against '' is not a difference, but 'A'
                ''' against null is.
                ''' </summary>
                Protected Overridable Function QueryText_CustomMatchCriteria(ByVal sch As QuerySchema) As String
                    Return String.Format("ISNULL({0}, '') <> ISNULL({1}, '')",
                                         InnerFullPhoneBookField,
                                         SwitchFullReferenceFieldName)
                End Function

            End Class

            ''' <summary>
            ''' For phone-book columns that hold a GUID into another table. The GUIDs are compared,
            ''' and readable text is shown through a lookup on TranslateTable. The reference column
            ''' is passed as both the comparison and the display column.
            ''' </summary>
            Private Class ReferenceApplyField
                Inherits StandardApplyField

                Public Property TranslateTable() As String
                Public Property TranslateFullField() As String

                Public Sub New(ByVal p_phoneBookFieldName As PhoneBookListing.Fields,
                               ByVal p_switchFullReferenceField As String,
                               ByVal p_translateTable As String,
                               ByVal p_translateFullField As String)

                    MyBase.New(p_phoneBookFieldName, p_switchFullReferenceField, p_switchFullReferenceField)

                    Me.TranslateTable = p_translateTable
                    Me.TranslateFullField = p_translateFullField

                End Sub

                ''' <summary>
                ''' Looks up the custom label by the bare column name of TranslateFullField, stored
                ''' under TranslateTable rather than the phone-book table. Ordering again favours a
                ''' table-specific row over a blank one.
                ''' </summary>
                Protected Overrides Function QueryText_FieldCustomNameApply(ByVal sch As QuerySchema) As String
                    Dim ReferenceFieldName = DAODataCommand.BaseSelectField.StripTableNameFromFieldName(TranslateFullField)
                    Return String.Format("OUTER APPLY (SELECT TOP 1 Custom_Field_Name FROM {0} 
									WHERE {1} = '{2}' 
										AND ({3} = '{4}' 
											OR {5} = '')
									ORDER BY {6} DESC) AS CrossFieldCustomization",
                                            sch.FieldCustomization.TableName, 'Field Customization
                                            sch.FieldCustomization.Fn(FieldCustomization.Fields.Original_Field_Name), 'Original Field Name
                                            ReferenceFieldName, 'Reference Field Name
                                              sch.FieldCustomization.Fn(FieldCustomization.Fields.Table_Name), 'Table Name
                                              TranslateTable, 'Translate Table Name
                                              sch.FieldCustomization.Fn(FieldCustomization.Fields.Table_Name), 'Table Name (empty match)
                                              sch.FieldCustomization.Fn(FieldCustomization.Fields.Table_Name)) 'Table Name (Order By)
                End Function

                ''' <summary>
                ''' Builds the fallback label from the translate column's bare name, with
                ''' underscores turned into spaces.
                ''' </summary>
                Protected Overrides Function QueryText_FieldCustomNameField(ByVal sch As QuerySchema) As String
                    Dim ReferenceFieldName = DAODataCommand.BaseSelectField.StripTableNameFromFieldName(TranslateFullField)
                    Return String.Format("ISNULL(Custom_Field_Name, '{0}')", ReferenceFieldName.Replace("_", " "))
                End Function

                ''' <summary>
                ''' Shows the translated text for the phone-book GUID; TOP 1 keeps the subselect
                ''' scalar. If no row matches, the value is null.
                ''' </summary>
                Protected Overrides Function QueryText_PhoneBookDisplayField(ByVal sch As QuerySchema) As String
                    Return String.Format("(SELECT TOP 1 {0} FROM {1} WHERE GUID = {2})",
                                         TranslateFullField,
                                         TranslateTable,
                                         InnerFullPhoneBookField)
                End Function

                ''' <summary>
                ''' Shows the translated text for the switch-side GUID in the same way.
                ''' </summary>
                Protected Overrides Function QueryText_SwitchDisplayField(ByVal sch As QuerySchema) As String
                    Return String.Format("(SELECT TOP 1 {0} FROM {1} WHERE GUID = {2})",
                                         TranslateFullField,
                                         TranslateTable,
                                         SwitchFullDisplayFieldName)
                End Function

                ''' <summary>
                ''' Explicit null handling: a row differs when both values are present and unequal,
                ''' or when exactly one is null. Two nulls are not a difference.
                ''' </summary>
                Protected Overrides Function QueryText_CustomMatchCriteria(ByVal sch As QuerySchema) As String
                    Return String.Format("(
								({0} <> {1}) 
								OR ({2} IS NULL AND (NOT {3} IS NULL))
								OR (NOT {4} IS NULL AND ({5} IS NULL))
							)",
                                         InnerFullPhoneBookField,
                                         SwitchFullReferenceFieldName,
                                         InnerFullPhoneBookField,
                                         SwitchFullReferenceFieldName,
                                         InnerFullPhoneBookField,
                                         SwitchFullReferenceFieldName)
                End Function

            End Class

            ''' <summary>
            ''' Compares the phone-book SubscriberGUID with SetMain's SubscriberGUID and shows the
            ''' subscriber's first and last names joined by a space. The label is the fixed text
            ''' 'Subscriber Name'.
            ''' </summary>
            Private Class SubscriberApplyField
                Inherits ReferenceApplyField

                Public Sub New(ByVal sch As QuerySchema)

                    ' TranslateFullField here is a concatenation expression, not a single column.
                    ' The two overrides below replace the base versions that would strip a table
                    ' name from it.
                    MyBase.New(PhoneBookListing.Fields.SubscriberGUID,
                               sch.SetMain.Fn(SetMain.Fields.SubscriberGUID, True),
                               sch.Subscriber.TableName,
                               String.Concat(sch.Subscriber.Fn(SubscriberMain.Fields.First_Name, True),
                                             " + ' ' + ",
                                             sch.Subscriber.Fn(SubscriberMain.Fields.Last_Name, True)))

                End Sub

                ''' <summary>
                ''' The fixed label never reads Custom_Field_Name, so no customization apply is
                ''' needed.
                ''' </summary>
                Protected Overrides Function QueryText_FieldCustomNameField(ByVal sch As QuerySchema) As String
                    Return "'Subscriber Name'"
                End Function

                ''' <summary>
                ''' Returns an empty string, so the apply placeholder in QueryText is left blank and
                ''' no CrossFieldCustomization table is joined.
                ''' </summary>
                Protected Overrides Function QueryText_FieldCustomNameApply(ByVal sch As QuerySchema) As String
                    Return String.Empty
                End Function

            End Class

            ''' <summary>
            ''' Compares the phone-book telephone number with DirectoryLine's Alt_Number, using the
            ''' same column for comparison and display.
            ''' </summary>
            Private Class TelephoneNumberApplyField
                Inherits StandardApplyField


                Public Sub New(ByVal sch As QuerySchema)

                    MyBase.New(PhoneBookListing.Fields.Telephone_Number, sch.DirectoryLine.Fn(DirectoryLine.Fields.Alt_Number, True))

                End Sub

                ''' <summary>
                ''' When Alt_Number is null and Publishing is not 4, the number-plan
                ''' Directory_Number is shown instead; otherwise Alt_Number is shown. With
                ''' Alt_Number null and Publishing 2, the directory number is shown. A null
                ''' Publishing falls to the ELSE branch.
                ''' </summary>
                Protected Overrides Function QueryText_SwitchDisplayField(ByVal sch As QuerySchema) As String
                    Dim s = "CASE WHEN {0} IS NULL 
								AND {1} <> {2} THEN 
							{3} ELSE 
							{4} END"
                    Dim directoryLineDirectoryNumber = sch.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, True)

                    Return String.Format(s,
                                         SwitchFullDisplayFieldName, '{0}
                                          sch.DirectoryLine.Fn(DirectoryLine.Fields.Publishing, True), '{1}
                                          CByte(4).ToString,
                                          directoryLineDirectoryNumber,
                                          SwitchFullDisplayFieldName)
                End Function

                ''' <summary>
                ''' Mirrors the display rule. When Alt_Number is null and Publishing is not 4, the
                ''' phone-book number is compared with Directory_Number. When Alt_Number is present
                ''' or Publishing is 4, it is compared with Alt_Number. Null and empty count as
                ''' equal. If Alt_Number and Publishing are both null, neither branch is true, so no
                ''' difference is reported.
                ''' </summary>
                Protected Overrides Function QueryText_CustomMatchCriteria(ByVal sch As QuerySchema) As String
                    Dim directoryLineDirectoryNumber = sch.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, True)
                    Dim s = "(
								(
									{0} IS NULL 
									AND {1} <> {2}
									AND ISNULL({3}, '') <> ISNULL({4}, '')
								)
								OR
								(
									(
										NOT ({5} IS NULL) 
										OR {6} = {7}
									)
									AND ISNULL({8}, '') <> ISNULL({9}, '')
								)
							)"
                    Return String.Format(s,
                                         SwitchFullDisplayFieldName, '{0}
                                         sch.DirectoryLine.Fn(DirectoryLine.Fields.Publishing, True), '{1}
                                         CByte(4).ToString,
                                         InnerFullPhoneBookField,
                                         directoryLineDirectoryNumber,
                                         SwitchFullDisplayFieldName,
                                         sch.DirectoryLine.Fn(DirectoryLine.Fields.Publishing, True), '{6}
                                         CByte(4).ToString,
                                         InnerFullPhoneBookField,
                                         SwitchFullDisplayFieldName)
                End Function

            End Class

        End Class

#Region "Maintenance Views"

        Partial Class GeneralTaskAccountHistory
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class ViewSchema

                ''' <summary>
                ''' Creates the general-task, billing, organization, site and subscriber schemas the
                ''' account-history view joins.
                ''' </summary>
                Sub New()

                    GeneralTaskMain = New GeneralTaskMain
                    GeneralTaskType = New GeneralTaskType
                    GeneralTaskStatus = New GeneralTaskStatus
                    BilledAssignmentGeneralTaskAssoc = New BilledAssignmentGeneralTaskAssoc
                    BilledAssignment = New BilledAssignment
                    BilledAssignmentAccounts = New BilledAssignmentAccounts
                    BillingAccount = New BillingAccount
                    OrgData = New OrgData
                    Site = New Site
                    SubscriberMain = New SubscriberMain

                End Sub

            End Class

        End Class

        Partial Class GeneralTaskNoteList
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class QuerySchema

                ''' <summary>
                ''' Creates the task, note, site and organization schemas for the note list.
                ''' </summary>
                Sub New()

                    Main = New GeneralTaskMain
                    Type = New GeneralTaskType
                    Status = New GeneralTaskStatus
                    NoteMain = New Note
                    NoteCategory = New NoteCategory
                    Site = New Site
                    Org = New OrgData

                End Sub

            End Class

        End Class

        Partial Class GeneralTaskOrderList
            Implements IClsDatabaseView, IClsDataDefinition
            Partial Private Class QuerySchema

                ''' <summary>
                ''' Creates the task, site, organization and work-order schemas for the order list.
                ''' </summary>
                Sub New()
                    Main = New GeneralTaskMain
                    Type = New GeneralTaskType
                    Status = New GeneralTaskStatus
                    Site = New Site
                    Org = New OrgData
                    OrderMain = New WorkOrderMain
                    OrderCategory = New WorkOrderCategory
                    Related = New WorkOrderRelatedRecords
                End Sub
            End Class
        End Class

        Partial Class PreventiveMaintenanceJobList
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class ViewSchema

                ''' <summary>
                ''' Creates the job, job-type and schedule schemas for the maintenance job list.
                ''' </summary>
                Public Sub New()

                    Me.Main = New PreventiveMaintenanceJobMain
                    Me.Type = New PreventiveMaintenanceJobType
                    Me.Schedule = New PreventiveMaintenanceJobSchedule

                End Sub

            End Class

        End Class

        Partial Class PreventiveMaintenanceJobCircuits
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' All six properties are declared in this class, and the constructor fills every one
            ''' before the view uses them.
            ''' </summary>
            Private Class QuerySchema

                Public Sub New()
                    schAssoc = New PreventiveMaintenanceJobCircuitAssoc
                    schCircuit = New Circuit
                    schSite = New Site
                    schCircType = New CircuitType
                    schOrg = New OrgData
                    schSeg = New Segment

                End Sub

                Public Property schAssoc() As PreventiveMaintenanceJobCircuitAssoc
                Public Property schCircuit() As Circuit
                Public Property schSite() As Site
                Public Property schCircType() As CircuitType
                Public Property schOrg() As OrgData
                Public Property schSeg() As Segment
            End Class

        End Class


        Partial Class PreventiveMaintenanceJobCellPhones
            Implements IClsDatabaseView, IClsDataDefinition

            Partial Private Class QuerySchema

                ''' <summary>
                ''' Creates the cell-phone, association, site, organization, type and subscriber
                ''' schemas. Only schCell and schAssoc are declared in this part of the class.
                ''' </summary>
                Public Sub New()

                    schCell = New CellPhoneMain
                    schAssoc = New PreventiveMaintenanceJobCellPhoneAssoc
                    schSite = New Site
                    schOrg = New OrgData
                    schCellType = New CellPhoneType
                    schSub = New SubscriberMain
                End Sub

                Public Property schCell() As CellPhoneMain
                Public Property schAssoc() As PreventiveMaintenanceJobCellPhoneAssoc
            End Class
        End Class

#End Region


    End Class

End Namespace
