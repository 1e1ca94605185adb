' Defines six summary views over billed charges: one-time and recurring charges, each grouped by
' assignment, by organization, or by both. They share an abstract base, so report code can read
' any of them through one set of members. Reading ViewFields calls the subclass GetFields once.
' GetFields maps columns of EquipmentServiceBilledOneTime or EquipmentServiceBilledRecurring to
' this view's column names, each with a Max or Sum aggregate. CreateViewSelectQueryText then
' builds SELECT, FROM, the source table name and GROUP BY from that same collection. Callers
' should check HasAssignmentName and HasOrgGUID before reading FnAssignmentName or FnOrgGUID,
' because a view without that column throws ApplicationException.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View
        ''' <summary>
        ''' Holds the pieces all six summary views share: the metadata, the cached field collection
        ''' and the interface wiring. Subclasses supply the field list, the query text, the view
        ''' name and the role-based column names, so a caller can pick a view at runtime and still
        ''' find its charge and grouping columns.
        ''' </summary>
        Public MustInherit Class BillReportChargeSummaryBase
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Implements IClsDataDefinition.GetMetaProperties.
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                ' A new MetaSchemaProperties is built on each call, so callers may change the
                ' result without affecting later calls. The method is not overridable, so every
                ' subclass reports the same two action classes.
                Dim ClassProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
                ClassProperties.ActionClass.Add("BillingAccount")
                ClassProperties.ActionClass.Add("BillingReportTemplate")
                Return ClassProperties
            End Function

            ''' <summary>
            ''' Per-instance cache for the field collection; it stays Nothing until ViewFields is
            ''' first read.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Must return the view's fields, each added under the name of a member of the subclass
            ''' Fields enum. ViewFieldItem looks fields up by that enum name, so a mismatch makes
            ''' the lookup fail.
            ''' </summary>
            Protected MustOverride Function GetFields() As DBFieldCollection

            ''' <summary>
            ''' One property satisfies both the DataFields and ViewFields interface members. The
            ''' first read calls GetFields and stores the result; later reads return that same
            ''' collection, so any change a caller makes to it stays with this instance.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' One property serves both interface names for the view; each subclass here returns
            ''' its ViewNameShared value.
            ''' </summary>
            Public MustOverride ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName

            ''' <summary>
            ''' Takes the database type so the select and group-by helpers can produce
            ''' dialect-specific text; each subclass declares its override as the class default
            ''' property.
            ''' </summary>
            Public MustOverride ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

            ''' <summary>
            ''' These five properties give the column that plays each role in this view. Each
            ''' subclass returns the plain name from its Fn without the view-name prefix, for
            ''' example "Total_One_Time_Charge" or "Total_Recurring_Charge" for FnCharge.
            ''' </summary>
            Public MustOverride ReadOnly Property FnBilledHistoryGUID As String
            Public MustOverride ReadOnly Property FnCharge As String
            Public MustOverride ReadOnly Property FnMissionCharge As String
            Public MustOverride ReadOnly Property FnAssignmentName As String
            Public MustOverride ReadOnly Property FnOrgGUID As String

            ''' <summary>
            ''' Report code should test these flags first: a subclass returns False exactly where
            ''' its matching FnAssignmentName or FnOrgGUID throws.
            ''' </summary>
            Public MustOverride ReadOnly Property HasAssignmentName As Boolean
            Public MustOverride ReadOnly Property HasOrgGUID As Boolean


        End Class

        Partial Public Class BillReportOneTimeByAssignment
            Inherits BillReportChargeSummaryBase

            ''' <summary>
            ''' Builds four columns from the one-time source. The identifying columns use Max and
            ''' the two charge columns use Sum. Example: two source rows with One_Time_Charge 10 and
            ''' 15 that fall in the same group give Total_One_Time_Charge 25. Each field is added
            ''' under the Fields enum name, which becomes the view column name.
            ''' </summary>
            Protected Overloads Overrides Function GetFields() As DBFieldCollection
                ' The source view instance is used only to fetch its fully defined DBField objects
                ' for the columns being summarized.
                Dim view As New Schema.EquipmentServiceBilledOneTime, h As New DBFieldCollection
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.Total_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Mission_Funded_One_Time_Charge), Fields.Total_Mission_Funded_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum)
                Return h
            End Function

            ''' <summary>
            ''' Creates View Definition as Select
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Default Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String
                Get
                    ' The 1024 is only an initial capacity; the builder grows if the generated
                    ' text is longer.
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Gives the source table name that follows FROM; it must be the same source
                    ' view that GetFields drew its fields from.
                    Dim view1 As New Schema.EquipmentServiceBilledOneTime

                    ' Reading ViewFields here triggers the lazy GetFields call on first use, so
                    ' the select list always reflects the subclass field definitions.
                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    ' The four parts are appended with no separators added here, so any spacing
                    ' between the select list, FROM, table name and group-by text must come from
                    ' those values themselves.
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    ' The group-by text is built from the same collection as the select list, so
                    ' the two clauses always describe the same set of fields.
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property
            ''' <summary>
            ''' Member names are used verbatim as view column names through ToString. Renaming a
            ''' member renames the column and the key ViewFieldItem uses.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Total_One_Time_Charge
                Item_Number_or_Name
                Total_Mission_Funded_One_Time_Charge
            End Enum

            ''' <summary>
            ''' Example: Fn(Fields.Total_One_Time_Charge, True) returns
            ''' "BillReportOneTimeByAssignment.Total_One_Time_Charge", and without the flag it
            ''' returns "Total_One_Time_Charge". The prefix is a string literal, not the ViewName
            ''' property.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As BillReportOneTimeByAssignment.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillReportOneTimeByAssignment" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Looks up the field by its enum name. This matches because GetFields added each field
            ''' under the same ToString value.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BillReportOneTimeByAssignment.Fields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the class's ViewNameShared value.
            ''' </summary>
            Public Overrides ReadOnly Property ViewName As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Column names for the base-class roles; the charge roles map to the one-time totals.
            ''' </summary>
            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCharge As String
                Get
                    Return Fn(Fields.Total_One_Time_Charge)
                End Get
            End Property

            Public Overrides ReadOnly Property FnMissionCharge As String
                Get
                    Return Fn(Fields.Total_Mission_Funded_One_Time_Charge)
                End Get
            End Property

            ''' <summary>
            ''' In this view the assignment role is the Item_Number_or_Name column, taken as the Max
            ''' in each group.
            ''' </summary>
            Public Overrides ReadOnly Property FnAssignmentName As String
                Get
                    Return Fn(Fields.Item_Number_or_Name)
                End Get
            End Property

            ''' <summary>
            ''' This view has no organization column, so reading this always throws; HasOrgGUID
            ''' returns False to let callers avoid it.
            ''' </summary>
            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Throw New ApplicationException("OrgGUID is not implemented in View, BillReportOneTimeByAssignment")
                End Get
            End Property

            ''' <summary>
            ''' True because Item_Number_or_Name is one of this view's fields.
            ''' </summary>
            Public Overrides ReadOnly Property HasAssignmentName As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' False, matching the throwing FnOrgGUID above.
            ''' </summary>
            Public Overrides ReadOnly Property HasOrgGUID As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class


        Partial Public Class BillReportOneTimeByOrganization
            Inherits BillReportChargeSummaryBase

            ''' <summary>
            ''' Same as the one-time by-assignment view, except that OrganizationGUID, taken as the
            ''' Max, replaces Item_Number_or_Name.
            ''' </summary>
            Protected Overloads Overrides Function GetFields() As DBFieldCollection
                Dim view As New Schema.EquipmentServiceBilledOneTime, h As New DBFieldCollection
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.Total_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Mission_Funded_One_Time_Charge), Fields.Total_Mission_Funded_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum)
                Return h
            End Function

            ''' <summary>
            ''' Creates View Definition as Select
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Default Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String
                Get
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Reads from the same one-time source as GetFields so the fetched fields and
                    ' the FROM table agree.
                    Dim view1 As New Schema.EquipmentServiceBilledOneTime

                    ' The first read of ViewFields here builds the organization field set.
                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    ' Grouping comes from the same fields as the select list, now with
                    ' OrganizationGUID instead of the item column.
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property
            ''' <summary>
            ''' OrganizationGUID sits third, where the assignment view has Item_Number_or_Name; enum
            ''' order only affects member values, because lookups and column names use names.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Total_One_Time_Charge
                OrganizationGUID
                Total_Mission_Funded_One_Time_Charge
            End Enum

            ''' <summary>
            ''' Example: Fn(Fields.OrganizationGUID, True) returns
            ''' "BillReportOneTimeByOrganization.OrganizationGUID".
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As BillReportOneTimeByOrganization.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillReportOneTimeByOrganization" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Works only for members of this class's own Fields enum, because the lookup key is
            ''' the member name.
            ''' </summary>
            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As BillReportOneTimeByOrganization.Fields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property

            Public Overrides ReadOnly Property ViewName As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' The billed-history and charge roles map to the same column names as the
            ''' by-assignment one-time view, so shared report code reads them the same way.
            ''' </summary>
            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCharge As String
                Get
                    Return Fn(Fields.Total_One_Time_Charge)
                End Get
            End Property


            Public Overrides ReadOnly Property FnMissionCharge As String
                Get
                    Return Fn(Fields.Total_Mission_Funded_One_Time_Charge)
                End Get
            End Property

            ''' <summary>
            ''' This view has no Item_Number_or_Name column, so this always throws;
            ''' HasAssignmentName returns False to let callers avoid it.
            ''' </summary>
            Public Overrides ReadOnly Property FnAssignmentName As String
                Get
                    Throw New ApplicationException("Item_Number_or_Name is not implemented in View, BillReportOneTimeByOrganization")
                End Get
            End Property

            ''' <summary>
            ''' The organization role maps to the OrganizationGUID column.
            ''' </summary>
            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Return Fn(Fields.OrganizationGUID)
                End Get
            End Property

            ''' <summary>
            ''' False, matching the throwing FnAssignmentName.
            ''' </summary>
            Public Overrides ReadOnly Property HasAssignmentName As Boolean
                Get
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' True because OrganizationGUID is one of this view's fields.
            ''' </summary>
            Public Overrides ReadOnly Property HasOrgGUID As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Partial Public Class BillReportOneTimeByOrgAndAssignment
            Inherits BillReportChargeSummaryBase

            ''' <summary>
            ''' Combines both identifying columns, so this view has five fields: Max for
            ''' BilledHistoryGUID, OrganizationGUID and Item_Number_or_Name, and Sum for the two
            ''' one-time charges.
            ''' </summary>
            Protected Overloads Overrides Function GetFields() As DBFieldCollection
                Dim view As New Schema.EquipmentServiceBilledOneTime, h As New DBFieldCollection
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.Total_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Mission_Funded_One_Time_Charge), Fields.Total_Mission_Funded_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum)
                Return h
            End Function

            ''' <summary>
            ''' Creates View Definition as Select
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Default Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String
                Get
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Reads from the one-time source, the same view used by GetFields.
                    Dim view1 As New Schema.EquipmentServiceBilledOneTime

                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    ' The group-by text is built from all five fields, including both identifying
                    ' columns.
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property
            ''' <summary>
            ''' Has both OrganizationGUID and Item_Number_or_Name, so every role property of the
            ''' base works here.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Total_One_Time_Charge
                OrganizationGUID
                Item_Number_or_Name
                Total_Mission_Funded_One_Time_Charge
            End Enum

            ''' <summary>
            ''' Example: Fn(Fields.Item_Number_or_Name, True) returns
            ''' "BillReportOneTimeByOrgAndAssignment.Item_Number_or_Name".
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As BillReportOneTimeByOrgAndAssignment.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillReportOneTimeByOrgAndAssignment" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As BillReportOneTimeByOrgAndAssignment.Fields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property

            Public Overrides ReadOnly Property ViewName As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCharge As String
                Get
                    Return Fn(Fields.Total_One_Time_Charge)
                End Get
            End Property

            Public Overrides ReadOnly Property FnMissionCharge As String
                Get
                    Return Fn(Fields.Total_Mission_Funded_One_Time_Charge)
                End Get
            End Property

            ''' <summary>
            ''' Unlike the single-grouping views, both the assignment and organization roles return
            ''' real column names here.
            ''' </summary>
            Public Overrides ReadOnly Property FnAssignmentName As String
                Get
                    Return Fn(Fields.Item_Number_or_Name)
                End Get
            End Property

            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Return Fn(Fields.OrganizationGUID)
                End Get
            End Property

            ''' <summary>
            ''' Both flags are True because both identifying columns exist in this view.
            ''' </summary>
            Public Overrides ReadOnly Property HasAssignmentName As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property HasOrgGUID As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Partial Public Class BillReportRecurringByAssignment
            Inherits BillReportChargeSummaryBase

            ''' <summary>
            ''' The recurring version of the by-assignment view: it reads
            ''' EquipmentServiceBilledRecurring and sums Recurring_Charge and
            ''' Mission_Funded_Recurring_Charge into the Total_ columns. Example: rows with
            ''' Recurring_Charge 40 and 60 in one group give Total_Recurring_Charge 100.
            ''' </summary>
            Protected Overloads Overrides Function GetFields() As DBFieldCollection
                Dim view As New Schema.EquipmentServiceBilledRecurring, h As New DBFieldCollection
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Fields.Total_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge), Fields.Total_Mission_Funded_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum)
                Return h
            End Function

            ''' <summary>
            ''' Creates View Definition as Select
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Default Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String
                Get
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Must be the recurring source, matching GetFields; reading from the one-time
                    ' source here would name the wrong table for these fields.
                    Dim view1 As New Schema.EquipmentServiceBilledRecurring

                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    ' The group-by text is built from the same four recurring fields as the select
                    ' list.
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property
            ''' <summary>
            ''' Charge columns are named Total_Recurring_Charge and
            ''' Total_Mission_Funded_Recurring_Charge, so code that needs these names across views
            ''' should use FnCharge and FnMissionCharge.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Total_Recurring_Charge
                Item_Number_or_Name
                Total_Mission_Funded_Recurring_Charge
            End Enum

            ''' <summary>
            ''' Example: Fn(Fields.Total_Recurring_Charge, True) returns
            ''' "BillReportRecurringByAssignment.Total_Recurring_Charge".
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As BillReportRecurringByAssignment.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillReportRecurringByAssignment" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property


            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As BillReportRecurringByAssignment.Fields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property

            Public Overrides ReadOnly Property ViewName As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            ''' <summary>
            ''' The charge roles point at the recurring totals rather than the one-time ones.
            ''' </summary>
            Public Overrides ReadOnly Property FnCharge As String
                Get
                    Return Fn(Fields.Total_Recurring_Charge)
                End Get
            End Property

            Public Overrides ReadOnly Property FnMissionCharge As String
                Get
                    Return Fn(Fields.Total_Mission_Funded_Recurring_Charge)
                End Get
            End Property

            Public Overrides ReadOnly Property FnAssignmentName As String
                Get
                    Return Fn(Fields.Item_Number_or_Name)
                End Get
            End Property

            ''' <summary>
            ''' No organization column exists in this view, so this always throws; HasOrgGUID
            ''' returns False.
            ''' </summary>
            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Throw New ApplicationException("OrgGUID is not implemented in View, BillReportRecurringByAssignment")
                End Get
            End Property

            Public Overrides ReadOnly Property HasAssignmentName As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property HasOrgGUID As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class BillReportRecurringByOrganization
            Inherits BillReportChargeSummaryBase

            ''' <summary>
            ''' Recurring charges by organization: four fields, with OrganizationGUID in place of
            ''' Item_Number_or_Name.
            ''' </summary>
            Protected Overloads Overrides Function GetFields() As DBFieldCollection
                Dim view As New Schema.EquipmentServiceBilledRecurring, h As New DBFieldCollection
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Fields.Total_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge), Fields.Total_Mission_Funded_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum)
                Return h
            End Function

            ''' <summary>
            ''' Creates View Definition as Select
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Default Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String
                Get
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Recurring source, matching the fields fetched in GetFields.
                    Dim view1 As New Schema.EquipmentServiceBilledRecurring

                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property
            ''' <summary>
            ''' Same field names as the one-time organization view, except that the charge totals
            ''' carry Recurring in their names.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Total_Recurring_Charge
                OrganizationGUID
                Total_Mission_Funded_Recurring_Charge
            End Enum

            ''' <summary>
            ''' Example: Fn(Fields.OrganizationGUID, True) returns
            ''' "BillReportRecurringByOrganization.OrganizationGUID".
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As BillReportRecurringByOrganization.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillReportRecurringByOrganization" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As BillReportRecurringByOrganization.Fields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property

            Public Overrides ReadOnly Property ViewName As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCharge As String
                Get
                    Return Fn(Fields.Total_Recurring_Charge)
                End Get
            End Property


            Public Overrides ReadOnly Property FnMissionCharge As String
                Get
                    Return Fn(Fields.Total_Mission_Funded_Recurring_Charge)
                End Get
            End Property

            ''' <summary>
            ''' This view has no item column, so this always throws; HasAssignmentName returns
            ''' False.
            ''' </summary>
            Public Overrides ReadOnly Property FnAssignmentName As String
                Get
                    Throw New ApplicationException("Item_Number_or_Name is not implemented in View, BillReportRecurringByOrganization")
                End Get
            End Property

            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Return Fn(Fields.OrganizationGUID)
                End Get
            End Property

            ''' <summary>
            ''' False and True here mirror the throwing assignment getter and the working
            ''' organization getter.
            ''' </summary>
            Public Overrides ReadOnly Property HasAssignmentName As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property HasOrgGUID As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Partial Public Class BillReportRecurringByOrgAndAssignment
            Inherits BillReportChargeSummaryBase

            ''' <summary>
            ''' Five recurring fields with both identifying columns: Max for the GUIDs and the item
            ''' column, and Sum for the two recurring charges.
            ''' </summary>
            Protected Overloads Overrides Function GetFields() As DBFieldCollection
                Dim view As New Schema.EquipmentServiceBilledRecurring, h As New DBFieldCollection
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Fields.Total_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.Max)
                h.Add(view.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge), Fields.Total_Mission_Funded_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum)
                Return h
            End Function

            ''' <summary>
            ''' Creates View Definition as Select
            ''' </summary>
            ''' <param name="databaseType"></param>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks>Unique.CairsDB.DBField.EnumDBType can be [Sql, OleDB, Basic]</remarks>
            Default Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String
                Get
                    Dim sqlText As New System.Text.StringBuilder(1024)
                    ' Recurring source, the same view GetFields reads its fields from.
                    Dim view1 As New Schema.EquipmentServiceBilledRecurring

                    sqlText.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlText.Append(FROM)
                    sqlText.Append(view1.TableName)
                    ' The group-by text is built from all five fields, so rows are summarized per
                    ' combination produced by the helper.
                    sqlText.Append(View.CreateGroupByClause(ViewFields, databaseType))

                    Return sqlText.ToString
                End Get
            End Property
            ''' <summary>
            ''' Includes both identifying columns, so no role property of this class throws.
            ''' </summary>
            Public Enum Fields
                BilledHistoryGUID
                Total_Recurring_Charge
                OrganizationGUID
                Item_Number_or_Name
                Total_Mission_Funded_Recurring_Charge
            End Enum

            ''' <summary>
            ''' Example: Fn(Fields.Total_Mission_Funded_Recurring_Charge, True) returns
            ''' "BillReportRecurringByOrgAndAssignment.Total_Mission_Funded_Recurring_Charge".
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As BillReportRecurringByOrgAndAssignment.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillReportRecurringByOrgAndAssignment" & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As BillReportRecurringByOrgAndAssignment.Fields) As DBField
                Get
                    Return ViewFields(whichField.ToString)
                End Get
            End Property

            Public Overrides ReadOnly Property ViewName As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCharge As String
                Get
                    Return Fn(Fields.Total_Recurring_Charge)
                End Get
            End Property

            Public Overrides ReadOnly Property FnMissionCharge As String
                Get
                    Return Fn(Fields.Total_Mission_Funded_Recurring_Charge)
                End Get
            End Property

            ''' <summary>
            ''' Both the assignment and organization roles return real column names in this view.
            ''' </summary>
            Public Overrides ReadOnly Property FnAssignmentName As String
                Get
                    Return Fn(Fields.Item_Number_or_Name)
                End Get
            End Property

            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Return Fn(Fields.OrganizationGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property HasAssignmentName As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Both flags are True, matching the non-throwing FnAssignmentName and FnOrgGUID.
            ''' </summary>
            Public Overrides ReadOnly Property HasOrgGUID As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class
End Namespace
