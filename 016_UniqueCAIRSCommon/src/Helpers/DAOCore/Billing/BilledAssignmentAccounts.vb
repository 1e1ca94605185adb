' Data commands for billed assignments and their account links: one updates a
' BilledAssignmentAccounts row by GUID, two look up a billed assignment GUID by name and item type
' (one also filters by site), one loads a full billed assignment row, and one inserts a new row
' under a generated GUID. Each class declares its SQL in ConfigureBuilder with placeholder values,
' and its public method then overwrites the command parameters before executing. Parameters are
' addressed either by fixed index, which must follow the order ConfigureBuilder adds them in, or
' by positions that ConfigureBuilder records in fields. Every constructor hands its argument, if
' any, to the base and then calls InitProperties.
Imports System.Data

Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table


Namespace Helpers.DAOCore.Billing

    ''' <summary>
    ''' Builds UPDATE table SET BilledAssignmentGUID, ChargeType, SiteGUID, SubscriberGUID,
    ''' OrganizationGUID, BillingAccountGUID, start date, end date WHERE GUID, which gives nine
    ''' parameters.
    ''' </summary>
    Public Class UpdateAccountManagementRecord
        Inherits Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of Schema.BilledAssignmentAccounts)

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        ''' <summary>
        ''' Runs after the base constructor in every overload, so InitCommand is called once per
        ''' instance.
        ''' </summary>
        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As Root.DAOCore.ICommandBuilder)
            ' The values passed to AddSQLExpression here only seed the parameters and their types;
            ' UpdateRecord replaces all nine before executing.
            With sqlBuilder
                .AddUpdateClause()
                .AddRawSQLText(Sch.TableName)

                .AddSetClause()
                ' UpdateRecord relies on this order: indexes 0 to 7 are the eight SET values
                ' exactly as added, so inserting or moving one shifts every later index.
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)
                .AddCommaToSQLText()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.ChargeType), "=", CByte(0), DbType.Byte)
                .AddCommaToSQLText()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.SiteGUID), "=", Guid.Empty, DbType.Guid)
                .AddCommaToSQLText()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGUID), "=", Guid.Empty, DbType.Guid)
                .AddCommaToSQLText()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID), "=", Guid.Empty, DbType.Guid)
                .AddCommaToSQLText()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID), "=", Guid.Empty, DbType.Guid)
                .AddCommaToSQLText()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date), "=", Date.Now, DbType.Date)
                .AddCommaToSQLText()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date), "=", Date.Now, DbType.Date)

                ' The WHERE expression is added last, which makes the row GUID parameter 8.
                .AddWhereClause()
                .AddSQLExpression(Sch.Fn(Schema.BilledAssignmentAccounts.Fields.GUID), "=", Guid.Empty, DbType.Guid)
            End With
        End Sub

        ''' <summary>
        ''' Fills the parameters by fixed index and runs the update, returning the ExecuteNonQuery
        ''' result of the execution manager. Subscriber and organization GUIDs pass through
        ''' GuidToDbObject, while site and account GUIDs are stored as given.
        ''' </summary>
        Friend Function UpdateRecord(ByVal p_guid As Guid, billedAssignmentGuid As Guid, chargeType As Byte, siteGuid As Guid, subscriberGuid As Guid, orgGuid As Guid, accountGuid As Guid, startDate As Date, endDate As Nullable(Of Date)) As Integer
            m_dbCommand.Parameters(0).Value = billedAssignmentGuid
            m_dbCommand.Parameters(1).Value = chargeType
            m_dbCommand.Parameters(2).Value = siteGuid
            m_dbCommand.Parameters(3).Value = Utilities.GuidHelper.GuidToDbObject(subscriberGuid)
            m_dbCommand.Parameters(4).Value = Utilities.GuidHelper.GuidToDbObject(orgGuid)
            m_dbCommand.Parameters(5).Value = accountGuid
            m_dbCommand.Parameters(6).Value = startDate
            ' An end date without a value is written as DBNull.Value, so the column becomes NULL;
            ' a set date is boxed as a Date.
            m_dbCommand.Parameters(7).Value = If(endDate.HasValue, CObj(endDate.Value), System.DBNull.Value)

            m_dbCommand.Parameters(8).Value = p_guid
            Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Function

        ''' <summary>
        ''' Unpacks the DTO into the positional overload; CByte throws OverflowException if
        ''' ChargeType lies outside 0 to 255.
        ''' </summary>
        Friend Function UpdateRecord(ByVal dtoAccountManagement As DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount) As Integer
            With dtoAccountManagement
                Return UpdateRecord(.GUID, .BilledAssignmentGUID,
                    CByte(.ChargeType), .SiteGUID, .SubscriberGUID, .OrganizationGUID, .BillingAccountGUID, .BillingStartDate, .BillingEndDate)
            End With
        End Function
    End Class

    Public Class LoadBilledAssignmentGuid
        Inherits Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of Schema.BilledAssignment)

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub

        ''' <summary>
        ''' Positions returned by AddSQLExpression for the name and type parameters. Keeping them
        ''' means the setter does not depend on fixed indexes, and a subclass can append further
        ''' expressions after them.
        ''' </summary>
        Private m_posName As Integer
        Private m_posType As Integer
        Protected Overrides Sub ConfigureBuilder(sqlBuilder As Root.DAOCore.ICommandBuilder)
            With sqlBuilder
                .AddSelectClause()
                .AddRawSQLText(Sch.Fn(Schema.BilledAssignment.Fields.GUID))
                .AddFromClause()
                .AddRawSQLText(Sch.TableName)
                .AddWhereClause()
                m_posName = .AddSQLExpression(Sch.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), "=", String.Empty, DbType.String).Value
                .AddAndClause()
                m_posType = .AddSQLExpression(Sch.Fn(Schema.BilledAssignment.Fields.Item_Type), "=", 0, DbType.Byte).Value
            End With
        End Sub

        ''' <summary>
        ''' Shared by LoadGuid and the site-filtered subclass; it is Protected because the position
        ''' fields are Private to this class. The enum is narrowed with CByte to match the Byte
        ''' parameter.
        ''' </summary>
        Protected Sub LoadGuid_SetParams(ByVal assnName As String, ByVal assnType As DTO.Table.BilledAssignment.ItemType)
            m_dbCommand.Parameters(m_posName).Value = assnName
            m_dbCommand.Parameters(m_posType).Value = CByte(assnType)
        End Sub
        ''' <summary>
        ''' Sets name and type, then converts the scalar result through ObjectToGuid.
        ''' </summary>
        Public Function LoadGuid(ByVal assnName As String, ByVal assnType As DTO.Table.BilledAssignment.ItemType) As Guid
            LoadGuid_SetParams(assnName, assnType)

            Return Utilities.GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
        End Function
    End Class

    Public Class LoadBilledAssignmentGuidBySite
        Inherits LoadBilledAssignmentGuid

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()

        End Sub

        Private m_posSiteGuid As Integer
        Protected Overrides Sub ConfigureBuilder(sqlBuilder As Root.DAOCore.ICommandBuilder)
            ' The parent clauses are added first, so the site condition is appended after name and
            ' type; its position is recorded in m_posSiteGuid rather than assumed.
            MyBase.ConfigureBuilder(sqlBuilder)

            With sqlBuilder
                .AddAndClause()
                m_posSiteGuid = .AddSQLExpression(Sch.Fn(Schema.BilledAssignment.Fields.SiteGUID), "=", Guid.Empty, DbType.Guid).Value
            End With
        End Sub

        ''' <summary>
        ''' Sets all three parameters on every call, then reads the scalar result as a GUID, just as
        ''' LoadGuid does.
        ''' </summary>
        Public Function LoadGuidBySite(ByVal assnName As String, ByVal assnType As DTO.Table.BilledAssignment.ItemType, ByVal siteGuid As Guid) As Guid
            LoadGuid_SetParams(assnName, assnType)

            m_dbCommand.Parameters(m_posSiteGuid).Value = siteGuid

            Return Utilities.GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
        End Function
    End Class

    Public Class LoadBilledAssignment
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.BilledAssignment)

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()

        End Sub

        ''' <summary>
        ''' Loads the rows matching the GUID through the base loader and wraps them in the
        ''' BilledAssignment table helper. It returns the first row's values, or Nothing when
        ''' SetCurrentRowToFirstRow returns False.
        ''' </summary>
        Public Overloads Function LoadRecord(billedAssignmentGuid As Guid) As Table.BilledAssignment.Main.FieldValueClass
            Dim dt As DataTable = MyBase.LoadTable(billedAssignmentGuid)

            Dim objHelper As New Table.BilledAssignment.Main(Sch, dt)
            If Not objHelper.SetCurrentRowToFirstRow Then Return Nothing

            Return objHelper.Values
        End Function
    End Class

    ''' <summary>
    ''' Inserts a BilledAssignment row. Fields are added in the order GUID, building, install date,
    ''' name, type, site, and AddRecord uses that order as parameter indexes 0 to 5.
    ''' </summary>
    Public Class CreateBilledAssignment
        Inherits Root.DAOCore.DAODataCommand.BaseInsertCommand(Of Schema.BilledAssignment)

        Public Sub New()
            MyBase.New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()

        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As Root.DAOCore.IInsertCommandBuilder)
            With sqlBuilder
                .AddField(Sch.Fn(Schema.BilledAssignment.Fields.GUID), Guid.Empty, DbType.Guid)
                .AddField(Sch.Fn(Schema.BilledAssignment.Fields.BuildingGUID), Guid.Empty, DbType.Guid)
                .AddField(Sch.Fn(Schema.BilledAssignment.Fields.Install_Date), Now.Date, DbType.Date)
                .AddField(Sch.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), String.Empty, DbType.String)
                .AddField(Sch.Fn(Schema.BilledAssignment.Fields.Item_Type), 0, DbType.Byte)
                .AddField(Sch.Fn(Schema.BilledAssignment.Fields.SiteGUID), Guid.Empty, DbType.Guid)
            End With
        End Sub

        Public Overloads Function AddRecord(itemNumberOrName As String, itemType As DTO.Table.BilledAssignment.ItemType, installDate As Date, siteGuid As Guid, buildingGuid As Guid) As Guid
            ' The key is generated here rather than by the database, so it is returned to the
            ' caller even though the ExecuteNonQuery result is discarded.
            Dim newGuid As Guid = Guid.NewGuid
            m_dbCommand.Parameters(0).Value = newGuid
            ' Building and site GUIDs pass through GuidToDbObject, while the new row GUID is
            ' stored as is.
            m_dbCommand.Parameters(1).Value = Utilities.GuidHelper.GuidToDbObject(buildingGuid)
            m_dbCommand.Parameters(2).Value = installDate
            m_dbCommand.Parameters(3).Value = itemNumberOrName
            m_dbCommand.Parameters(4).Value = CByte(itemType)
            m_dbCommand.Parameters(5).Value = Utilities.GuidHelper.GuidToDbObject(siteGuid)

            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

            Return newGuid
        End Function
    End Class

End Namespace
