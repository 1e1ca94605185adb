' Describes a database view of billing subtotals, with one row per combination of billing period,
' run and aggregate cost line, plus the period's fiscal year name. GetFields gathers columns from
' the billing period, run, fiscal year and aggregate tables. It turns the aggregate's action type
' and cost type into display text through enum-based field expressions. CreateViewSelectQueryText
' writes the select clause from the cached collection, then three joins, naming the run and
' aggregate tables RunSub and Sub; the enum expressions depend on that Sub name. ViewFields caches
' the collection in m_DbFields for ViewFieldItem.
Imports Unique.DTO.Table
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Cairs.Common.Schema
Imports Unique.CoreBase.Root.DAOCore


Namespace Schema
    Partial Class View
        Partial Public Class DynamicBillingSubtotal
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Only the BillingAccount permission class governs this view.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim m As New MetaSchemaProperties
                m.ActionClass.Add(GetType(BillingAccount).Name)
                Return m
            End Function

#Region "Fields"
            Private Function GetFields() As DBFieldCollection
                Dim sch As New ViewSchema
                Dim dbFields As New DBFieldCollection

                dbFields.Add(sch.BillingPeriod(BillingPeriod.Fields.GUID), Fields.GUID.ToString())
                dbFields.Add(sch.BillingPeriod(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString())
                dbFields.Add(sch.BillingPeriod(BillingPeriod.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString())
                dbFields.Add(sch.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Fiscal_Year_Name.ToString())
                dbFields.Add(sch.Run(BillingPeriodRun.Fields.Billing_Run_Type), Fields.Billing_Run_Type.ToString())
                dbFields.Add(sch.Run(BillingPeriodRun.Fields.Creation_Date), Fields.Creation_Date.ToString())
                dbFields.Add(sch.Run(BillingPeriodRun.Fields.Completion_Date), Fields.Completion_Date.ToString())
                dbFields.Add(sch.Run(BillingPeriodRun.Fields.Commit_Date), Fields.Commit_Date.ToString())
                dbFields.Add(sch.Run(BillingPeriodRun.Fields.Release_Date), Fields.Release_Date.ToString())
                ' The run's Finalize_Date is exposed under the alias Available_Date.
                dbFields.Add(sch.Run(BillingPeriodRun.Fields.Finalize_Date), Fields.Available_Date.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Site), Fields.Site.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Funded_Program), Fields.Funded_Program.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Account_Number), Fields.Account_Number.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Vendor_Name), Fields.Vendor_Name.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Organization_Name), Fields.Organization_Name.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Type_of_Service_ID), Fields.Type_of_Service_ID.ToString())
                ' We are pull these out as strings and the following will convert them to their friendly names.
                dbFields.Add(New DBField(String.Empty, CreateBillingActionTypeFieldDef(sch), Fields.Billing_Action_Type.ToString(), GetType(String)))
                ' Unlike the other entries, these two fields come from expressions built by the
                ' helpers below rather than from a schema column, and they are declared as String.
                dbFields.Add(New DBField(String.Empty, CreateCostTypeFieldDef(sch), Fields.Cost_Type.ToString(), GetType(String)))
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Is_Mission_Funded), Fields.Is_Mission_Funded.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Total_Amount), Fields.Total_Amount.ToString())
                dbFields.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Foreign_Currency_Total_Amount), Fields.Foreign_Currency_Total_Amount.ToString())

                Return dbFields
            End Function
            ''' <summary>
            ''' Qualifies the aggregate's action type column with Sub, the alias the aggregate table
            ''' gets in CreateViewSelectQueryText, and uses the BillingActionType enum as the value
            ''' set. Renaming that alias in the join without changing this prefix leaves the
            ''' expression pointing at nothing.
            ''' </summary>
            Private Function CreateBillingActionTypeFieldDef(sch As DynamicBillingSubtotal.ViewSchema) As String
                Return ADOMod.CreateViewFieldFromEnum(String.Empty, "Sub." & sch.SubTotal.Fn(BillingPeriodAggregate.Fields.Billing_Action_Type), GetType(DTO.Table.BillingPeriodAggregate.BillingActionType))
            End Function
            ''' <summary>
            ''' Same pattern for cost type, using the CostType enum; it likewise depends on the Sub
            ''' alias.
            ''' </summary>
            Private Function CreateCostTypeFieldDef(sch As DynamicBillingSubtotal.ViewSchema) As String
                Return ADOMod.CreateViewFieldFromEnum(String.Empty, "Sub." & sch.SubTotal.Fn(BillingPeriodAggregate.Fields.Cost_Type), GetType(DTO.Table.BillingPeriodAggregate.CostType))
            End Function
#End Region

#Region "CreateViewSelectQueryText"
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Always start with the select clause.
                    Dim sql As New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType))

                    sql.Append(FROM)

Dim sch As New ViewSchema
' Join clauses are appended to this builder in call order. The second join names RunSub as its
' left side, so the run join that defines that alias must come first.
Dim join As New DAOSqlJoin(sql)

                    ' [Billing Period] INNER JOIN [Billing Period Run] ON [Billing Period].[GUID]=[Billing Period Run].[Billing_Period_GUID]
                    join.AddInnerJoin(sch.BillingPeriod.TableName, sch.BillingPeriod.Fn(BillingPeriod.Fields.GUID), sch.Run.TableName, sch.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), Nothing, "RunSub")
                    ' [Billing Period Run] LEFT OUTER JOIN [Billing Period Aggregate Cost] ON [Billing Period Run].[GUID]=[Billing Period Aggregate Cost].[Billing_Run_GUID]
                    join.AddLeftOuterJoin("RunSub", sch.Run.Fn(BillingPeriodRun.Fields.GUID), sch.SubTotal.TableName, sch.SubTotal.Fn(BillingPeriodAggregate.Fields.BillingRunGUID), Nothing, "Sub")
                    ' [Billing Period] LEFT OUTER JOIN [Billing Fiscal Year] ON [Billing Period].[Billing_Fiscal_Year_GUID]=[Billing Fiscal Year].[GUID]
                    join.AddLeftOuterJoin(sch.BillingPeriod.TableName, sch.BillingPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID), sch.FiscalYear.TableName, sch.FiscalYear.Fn(BillingFiscalYear.Fields.GUID), Nothing, "FY")
                    ' Because the aggregate and fiscal year joins are outer joins, a run with no
                    ' aggregate rows still yields a row with empty subtotal columns. A period with
                    ' no fiscal year gets an empty Fiscal_Year_Name, while a period with no run is
                    ' dropped by the inner join.
                    Return sql.ToString()
                End Get
            End Property

#End Region

#Region "Fn"
            ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ViewNameShared & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
#End Region

#Region "ViewFieldItem"
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    ' Builds the cached collection if needed, then finds the entry under the enum
                    ' member's name; each of the 21 members has one.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
#End Region
#Region "ViewFields"

            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
#End Region

#Region "ViewName"

            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region

            ''' <summary>
            ''' Member names serve as column aliases and lookup keys. Available_Date's source column
            ''' has a different name, so any rename must be mirrored in GetFields.
            ''' </summary>
            Public Enum Fields
                GUID
                Billing_Start_Date
                Billing_End_Date
                Fiscal_Year_Name
                Billing_Run_Type
                Creation_Date
                Completion_Date
                Commit_Date
                Release_Date
                Available_Date
                Site
                Funded_Program
                Account_Number
                Vendor_Name
                Organization_Name
                Type_of_Service_ID
                Billing_Action_Type
                Cost_Type
                Is_Mission_Funded
                Total_Amount
                Foreign_Currency_Total_Amount
            End Enum
        End Class
    End Class
End Namespace
