' Reads the billed recurring periods for one assigned service item on one billing account and
' turns them into a list of date ranges. The list can be limited to one fiscal year.
' ConfigureBuilder defines a select over EquipmentServiceBilledRecurring joined to BilledHistory,
' with parameters for item, account and, when IncludeFiscalYear is true, fiscal year.
' GetChargeBillingDateRangeList fills those parameters by position, runs the query and walks the
' rows, appending ordinary rows and using RangeManager to remove automatic-adjustment rows from
' the ranges gathered so far. The two concrete subclasses differ only in whether the fiscal year
' filter is built and bound.
Option Explicit On
Option Strict On
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Billing

    ''' <summary>
    ''' Subclasses choose the fiscal year behaviour through IncludeFiscalYear. The same value is
    ''' read when the SQL is built and when parameters are bound, so it must stay constant for an
    ''' instance; otherwise Parameters(2) may be written without having been created.
    ''' </summary>
    Public MustInherit Class BaseGetLastChargeDateForRecurringItemByAccountAndFiscalYear
        Inherits BaseCommand
        Private m_schRecurring As Schema.EquipmentServiceBilledRecurring
        Private m_schHistory As Schema.BilledHistory
        Public MustOverride ReadOnly Property IncludeFiscalYear As Boolean
        ''' <summary>
        ''' Each constructor creates both schema objects before InitCommand, because
        ''' ConfigureBuilder reads them for the table and column names.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            m_schRecurring = New Schema.EquipmentServiceBilledRecurring
            m_schHistory = New Schema.BilledHistory
            InitCommand()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            m_schRecurring = New Schema.EquipmentServiceBilledRecurring
            m_schHistory = New Schema.BilledHistory
            InitCommand()
        End Sub
        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            m_schRecurring = New Schema.EquipmentServiceBilledRecurring
            m_schHistory = New Schema.BilledHistory
            InitCommand()
        End Sub
        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            m_schRecurring = New Schema.EquipmentServiceBilledRecurring
            m_schHistory = New Schema.BilledHistory
            InitCommand()
        End Sub
        ''' <summary>
        ''' Assigns both schema objects before handing on to the base hook, so the schema fields are
        ''' set whether this hook runs before or after a constructor's own assignments.
        ''' </summary>
        Protected Overrides Sub BeforeInitCommand()
            m_schRecurring = New Schema.EquipmentServiceBilledRecurring
            m_schHistory = New Schema.BilledHistory
            MyBase.BeforeInitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            ' The selected columns all come from the recurring table.
            ' GetChargeBillingDateRangeList looks up their ordinals by the same field names, so a
            ' column dropped here makes GetOrdinal fail there.
            Dim selectFieldList As New List(Of ISelectField)
            selectFieldList.Add(SelectField.CreateMatching(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Bill_From_Date, True)))
            selectFieldList.Add(SelectField.CreateMatching(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Bill_To_Date, True)))
            selectFieldList.Add(SelectField.CreateMatching(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Is_Automatic_Adjustment, True)))
            selectFieldList.Add(SelectField.CreateMatching(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.OrganizationGUID, True)))
            selectFieldList.Add(SelectField.CreateMatching(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.SiteGUID, True)))

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddFieldsForSelectClause(selectFieldList)
            sqlBuilder.AddFromClause()

            ' Joins each recurring row to its billed history row on BilledHistoryGUID, so the
            ' account and fiscal year filters, which are columns of BilledHistory, can be applied.
            sqlBuilder.AddLeftOuterJoin(m_schRecurring.TableName, m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), m_schHistory.TableName, m_schHistory.Fn(Schema.BilledHistory.Fields.GUID), True)
            sqlBuilder.AddWhereClause()
            ' The order of these parameterized expressions fixes the parameter indices: item is 0,
            ' account is 1 and fiscal year is 2. GetChargeBillingDateRangeList writes to those
            ' indices directly, so reordering here silently swaps the bound values.
            sqlBuilder.AddSQLExpression(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID), "=", Guid.Empty, DbType.Guid)
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(m_schHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID), "=", Guid.Empty, DbType.Guid)

            ' This expression is built only when IncludeFiscalYear is true; otherwise the command
            ' has just two parameters.
            If IncludeFiscalYear Then
                sqlBuilder.AddAndClause()
                sqlBuilder.AddSQLExpression(m_schHistory.Fn(Schema.BilledHistory.Fields.Fiscal_Year), "=", String.Empty, DbType.String)
            End If

            ' Rows come back ordered by the history's Bill_To_Date, and the reading loop applies
            ' additions and reversals in that order.
            Dim sortListObject As New List(Of SortItem)
            sortListObject.Add(New SortItem(m_schHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date, True)))
            sqlBuilder.AddOrderByFromSortList(sortListObject)


        End Sub


        ''' <summary>
        ''' Returns the ranges left after reversals are applied; fiscalYear is ignored when
        ''' IncludeFiscalYear is false. Example: normal rows A and B give [A, B], and a following
        ''' adjustment row C leaves whatever RemoveSingleRangeFromMasterRangeList returns for
        ''' removing C from [A, B].
        ''' </summary>
        Public Function GetChargeBillingDateRangeList(billedAssignmentItemGuid As Guid, billingAccountGuid As Guid, fiscalYear As String) As List(Of Helpers.DTOBasic.Billing.BilledAssignmentAccount)
            m_dbCommand.Parameters(0).Value = billedAssignmentItemGuid
            m_dbCommand.Parameters(1).Value = billingAccountGuid
            If IncludeFiscalYear Then
                m_dbCommand.Parameters(2).Value = fiscalYear
            End If

            Dim billDateRangesList = New List(Of Helpers.DTOBasic.Billing.BilledAssignmentAccount)
            Dim rangeManager As New RangeManager(Of Helpers.DTOBasic.Billing.BilledAssignmentAccount)
            Using myReader As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
                ' Ordinals are resolved once before the loop. These names use Fn with False,
                ' unlike the select list, and they must still match the returned column names.
                Dim fromBillDatePos As Integer = myReader.GetOrdinal(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Bill_From_Date, False))
                Dim toBillDatePos As Integer = myReader.GetOrdinal(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Bill_To_Date, False))
                Dim isAdjustmentPos As Integer = myReader.GetOrdinal(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Is_Automatic_Adjustment, False))
                Dim siteguidPos As Integer = myReader.GetOrdinal(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.SiteGUID, False))
                Dim orgguidPos As Integer = myReader.GetOrdinal(m_schRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.OrganizationGUID, False))

                While myReader.Read
                    Dim actRange As New Helpers.DTOBasic.Billing.BilledAssignmentAccount()
                    ' The two dates and the adjustment flag are read without null checks, so a
                    ' null in any of those columns throws. Site and organization fall back to
                    ' Guid.Empty when null.
                    actRange.BillingStartDate = myReader.GetDateTime(fromBillDatePos)
                    actRange.BillingEndDate = myReader.GetDateTime(toBillDatePos)
                    actRange.SiteGUID = If(myReader.IsDBNull(siteguidPos), Guid.Empty, myReader.GetGuid(siteguidPos))
                    actRange.OrganizationGUID = If(myReader.IsDBNull(orgguidPos), Guid.Empty, myReader.GetGuid(orgguidPos))
                    ' An adjustment row is never added itself. Instead, the list is replaced by
                    ' the result of removing its range from the ranges collected from earlier
                    ' rows.
                    Dim isReversal As Boolean = myReader.GetBoolean(isAdjustmentPos)
                    If isReversal Then
                        billDateRangesList = rangeManager.RemoveSingleRangeFromMasterRangeList(billDateRangesList, actRange)
                    Else
                        billDateRangesList.Add(actRange)
                    End If
                End While
            End Using
            Return billDateRangesList
        End Function

    End Class

    ''' <summary>
    ''' Binds item, account and fiscal year, so only history rows of the given fiscal year
    ''' contribute ranges.
    ''' </summary>
    Public Class OfficialAccountGetLastChargeDateForRecurringItemAndFiscalYear
        Inherits BaseGetLastChargeDateForRecurringItemByAccountAndFiscalYear
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub
        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        Public Overrides ReadOnly Property IncludeFiscalYear As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Leaves out the fiscal year filter, so every history row of the account for the item
    ''' contributes and the fiscalYear argument has no effect.
    ''' </summary>
    Public Class UnOfficialAccountGetLastChargeDateForRecurringItemIgnoreFiscalYear
        Inherits BaseGetLastChargeDateForRecurringItemByAccountAndFiscalYear
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub
        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        Public Overrides ReadOnly Property IncludeFiscalYear As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
