' Three query classes each look up one row of the funded-program/billing-account association table
' by a different key: the pair of GUIDs, a set of funding codes joined from the funded-program
' table, or an account number joined from the billing account table. Each ConfigureBuilder builds
' the parameterized SQL and keeps the index that AddSQLExpression returns for each parameter. Each
' TryLoadFirst later writes its arguments into m_dbCommand.Parameters at those indexes.
' InitProperties calls InitCommand after the base setup, so the command exists before any
' TryLoadFirst call.
Option Strict On
Option Explicit On

Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Billing.FundedProgram


    Public Class LookupFundedProgramAccountAssoc
        Inherits DAODataCommand.BaseManagedQuery(Of DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)

        ''' <summary>
        ''' Indexes into m_dbCommand.Parameters. They are assigned only in ConfigureBuilder and used
        ''' in TryLoadFirst.
        ''' </summary>
        Private m_posBACGuid As Integer
        Private m_posProgramGuid As Integer

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectAllFromTable(TableOrViewName)

            sqlBuilder.AddWhereClause()

            ' The value given here is overwritten by TryLoadFirst before each load, so only the
            ' returned index matters.
            m_posBACGuid = sqlBuilder.AddSQLExpression("BillingAccountGUID", "=", Guid.Empty, DbType.Guid).Value

            sqlBuilder.AddAndClause()

            m_posProgramGuid = sqlBuilder.AddSQLExpression("FundedProgramGUID", "=", Guid.Empty, DbType.Guid).Value

        End Sub

        Protected Overrides Sub InitProperties()
            MyBase.InitProperties()

            ' Runs after MyBase.InitProperties so the command is built with the base settings
            ' already in place.
            InitCommand()

        End Sub

        Public Function TryLoadFirst(ByVal fundedProgramGuid As Guid, ByVal billingAccountGuid As Guid) As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic

            ' Parameters are set by their stored index, not by position, so setting the program
            ' before the account is fine even though the builder added them in the other order.
            Me.m_dbCommand.Parameters(Me.m_posProgramGuid).Value = fundedProgramGuid
            Me.m_dbCommand.Parameters(Me.m_posBACGuid).Value = billingAccountGuid


            ' Starts from the null DTO, which the base TryLoadFirst fills when a row matches.
            Dim resultDTO As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic = GetNullDTO()

            MyBase.TryLoadFirst(resultDTO)

            Return resultDTO

        End Function

    End Class

    Public Class LookupFundedProgramAccountAssocNoAccount
        Inherits DAODataCommand.BaseManagedQuery(Of DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)

        Private m_posFundedProgram As Integer
        Private m_posFunds_Center As Integer
        Private m_posFund As Integer
        Private m_posFunctional_Area As Integer

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectAllFromTable(TableOrViewName)
            ' The join exposes BillingFundedProgram columns, so the WHERE clause below can filter
            ' on funding codes instead of GUIDs.
            sqlBuilder.AddInnerJoin("BillingFundedProgramAccountAssoc",
                                    "FundedProgramGUID",
                                    "BillingFundedProgram",
                                    "GUID",
                                    False, Nothing, False)

            sqlBuilder.AddWhereClause()

            m_posFundedProgram = sqlBuilder.AddSQLExpression("Funded_Program", "=", String.Empty, DbType.String).Value

            sqlBuilder.AddAndClause()

            m_posFunds_Center = sqlBuilder.AddSQLExpression("Funds_Center", "=", String.Empty, DbType.String).Value

            sqlBuilder.AddAndClause()

            m_posFund = sqlBuilder.AddSQLExpression("Fund", "=", String.Empty, DbType.String).Value

            sqlBuilder.AddAndClause()

            ' This is the only condition that uses LIKE instead of equality; TryLoadFirst supplies
            ' the pattern.
            m_posFunctional_Area = sqlBuilder.AddSQLExpression("Functional_Area", " LIKE ", String.Empty, DbType.String).Value

        End Sub

        Protected Overrides Sub InitProperties()
            MyBase.InitProperties()

            InitCommand()

        End Sub

        Public Function TryLoadFirst(ByVal fundedProgram As String, ByVal fundCenter As String, ByVal fund As String, ByVal beginOfFunctional_Area As String) As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic
            Me.m_dbCommand.Parameters(Me.m_posFundedProgram).Value = fundedProgram
            Me.m_dbCommand.Parameters(Me.m_posFunds_Center).Value = fundCenter
            Me.m_dbCommand.Parameters(Me.m_posFund).Value = fund
            ' Appending "%" makes this a prefix match. For example, "12" becomes "12%", which
            ' matches "12" and "123A". Any "%" or "_" in the argument also acts as a wildcard.
            Me.m_dbCommand.Parameters(Me.m_posFunctional_Area).Value = beginOfFunctional_Area & "%"

            Dim resultDTO As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic = GetNullDTO()

            MyBase.TryLoadFirst(resultDTO)

            Return resultDTO

        End Function

    End Class
    Public Class LookupFundedProgramAccountAssocByAccountNumber
        Inherits DAODataCommand.BaseManagedQuery(Of DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)

        Private m_posAccountNumber As Integer

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectAllFromTable(TableOrViewName)
            ' Joins BillingAccount so that its Account_Number column can be filtered on.
            sqlBuilder.AddInnerJoin("BillingFundedProgramAccountAssoc",
                                    "BillingAccountGUID",
                                    "BillingAccount",
                                    "GUID",
                                    False, Nothing, False)

            sqlBuilder.AddWhereClause()

            ' No ORDER BY is added here, so if several rows share an account number, which one
            ' loads first is not fixed by this code.
            m_posAccountNumber = sqlBuilder.AddSQLExpression("Account_Number", "=", String.Empty, DbType.String).Value

        End Sub

        Protected Overrides Sub InitProperties()
            MyBase.InitProperties()

            InitCommand()

        End Sub

        Public Function TryLoadFirst(ByVal accountNumber As String) As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic

            Me.m_dbCommand.Parameters(Me.m_posAccountNumber).Value = accountNumber

            Dim resultDTO As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic = GetNullDTO()

            MyBase.TryLoadFirst(resultDTO)

            Return resultDTO

        End Function

    End Class

End Namespace
