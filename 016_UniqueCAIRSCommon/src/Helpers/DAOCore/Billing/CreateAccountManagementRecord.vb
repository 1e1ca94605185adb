' Inserts rows into the billed-assignment accounts table through one prepared insert command whose
' parameters are refilled for each row. ConfigureBuilder declares the nine columns with
' placeholder values, which fixes the parameter order. AddRecord writes the parameters by index 0
' to 8 in that same order and executes the command. AddMultipleRecords and the DTO overload of
' AddRecord both go through that method.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing
#Region "Account Management Loaders"
    Public Class CreateAccountManagementRecord
        Inherits BaseInsertCommand(Of BilledAssignmentAccounts)



        ''' <summary>
        ''' All four constructors hand their argument to the base command and then call
        ''' InitProperties, which does nothing in this class.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitProperties()
        End Sub

        Public Sub New(ByVal args As ArgsBaseDataCommand)
            MyBase.New(args)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)
            ' The values given here are placeholders that only set each parameter's type;
            ' AddRecord overwrites every one. Keep this order in step with the indexes in
            ' AddRecord, since a reordered field would receive another column's value.
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.GUID), Guid.Empty, DbType.Guid)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), Guid.Empty, DbType.Guid)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.ChargeType), CByte(0), DbType.Byte)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.SiteGUID), Guid.Empty, DbType.Guid)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID), Guid.Empty, DbType.Guid)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), Guid.Empty, DbType.Guid)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), Guid.Empty, DbType.Guid)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date), DateTime.Now, DbType.Date)
            sqlBuilder.AddField(Sch.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date), DateTime.Now, DbType.Date)

        End Sub

        ''' <summary>
        ''' Inserts one row per billing range, all sharing the same assignment, charge type, site,
        ''' subscriber, organization and account. Returns False only for an empty list, where
        ''' nothing is inserted; the result does not reflect insert outcomes. An insert that throws
        ''' stops the loop, and rows already executed stay executed.
        ''' </summary>
        Friend Function AddMultipleRecords(ByVal billedAssignmentGuid As Guid,
                                           ByVal chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType,
                                           ByVal siteGuid As Guid,
                                           ByVal subscriberGuid As Guid,
                                           ByVal orgGuid As Guid,
                                           ByVal accountGuid As Guid, ByVal lstRange As List(Of BillingRange)) As Boolean
            For Each item As BillingRange In lstRange
                Me.AddRecord(billedAssignmentGuid, chargeType, siteGuid,
                             subscriberGuid, orgGuid, accountGuid, item.StartDate, item.EndDate)
            Next
            Return lstRange.Count > 0

        End Function

        Friend Function AddRecord(billedAssignmentGuid As Guid,
                                  chargeType As Byte,
                                  siteGuid As Guid,
                                  subscriberGuid As Guid,
                                  orgGuid As Guid,
                                  accountGuid As Guid,
                                  startDate As DateTime, ByVal endDate As Nullable(Of DateTime)) As Guid

            ' The row key is generated here rather than by the database, so the caller gets it
            ' back without a second query.
            Dim guid As Guid = Guid.NewGuid
            m_dbCommand.Parameters(0).Value = guid
            m_dbCommand.Parameters(1).Value = billedAssignmentGuid
            m_dbCommand.Parameters(2).Value = chargeType
            m_dbCommand.Parameters(3).Value = siteGuid
            ' Subscriber and organization keys go through GuidHelper.GuidToDbObject, while the
            ' site and account keys are written as plain Guid values.
            m_dbCommand.Parameters(4).Value = GuidHelper.GuidToDbObject(subscriberGuid)
            m_dbCommand.Parameters(5).Value = GuidHelper.GuidToDbObject(orgGuid)
            m_dbCommand.Parameters(6).Value = accountGuid
            m_dbCommand.Parameters(7).Value = startDate
            ' An end date of Nothing is written as DBNull.
            m_dbCommand.Parameters(8).Value = If( _
              endDate.HasValue, _
            CType(endDate.Value, Object), _
            DBNull.Value)
            ' DAOManager must also implement IExecutionProvider; otherwise this cast throws
            ' InvalidCastException before the insert runs.
            CType(Me.DAOManager, IExecutionProvider).ExecutionManager.ExecuteNonQuery(m_dbCommand)
            Return guid
        End Function
        ''' <summary>
        ''' Inserts a row from the DTO's fields and writes the generated key back into its GUID
        ''' property.
        ''' </summary>
        Friend Sub AddRecord(dtoAccountManagement As Unique.DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount)
            With dtoAccountManagement
                        .GUID = AddRecord(.BilledAssignmentGUID, .ChargeType, _
                                      .SiteGUID, .SubscriberGUID, .OrganizationGUID, .BillingAccountGUID, .BillingStartDate, .BillingEndDate)
            End With

        End Sub
    End Class
#End Region

End Namespace
