' Looks up the CustomerCodeAccountAssoc row that matches both a billing account GUID and a
' customer code GUID, and returns the first one found.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO

Public Class LookupCustomerCodeAccountAssoc
    Inherits BaseManagedQuery(Of Table.CustomerCodeAccountAssoc.DTOBasic)

    ''' <summary>
    ''' These hold the parameter indexes returned by ConfigureBuilder, and TryLoadFirst uses them to
    ''' set the values.
    ''' </summary>
    Private m_posBACGuid As Integer
    Private m_posCustomerCodeGUID As Integer

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
        sqlBuilder.AddSelectAllFromTable(TableOrViewName())

        sqlBuilder.AddWhereClause()
        m_posBACGuid = sqlBuilder.AddSQLExpression("BillingAccountGUID", "=", Guid.Empty, DbType.Guid).Value

        sqlBuilder.AddAndClause()
        m_posCustomerCodeGUID = sqlBuilder.AddSQLExpression("CustomerCodeGUID", "=", Guid.Empty, DbType.Guid).Value
    End Sub

    Protected Overrides Sub InitProperties()
        MyBase.InitProperties()
        InitCommand()
    End Sub

    Public Function TryLoadFirst(ByVal customerCodeGuid As Guid, billingAccountGuid As Guid) As Table.CustomerCodeAccountAssoc.DTOBasic
        ' Values are set by stored index, so the argument order (customer code first) need not
        ' match the SQL order (billing account first).
        m_dbCommand.Parameters(m_posBACGuid).Value = billingAccountGuid
        m_dbCommand.Parameters(m_posCustomerCodeGUID).Value = customerCodeGuid
        ' Callers get whatever the base TryLoadFirst leaves in result, which starts as
        ' GetNullDTO().
        Dim result As Table.CustomerCodeAccountAssoc.DTOBasic = GetNullDTO()
        MyBase.TryLoadFirst(result)
        Return result
    End Function
End Class
