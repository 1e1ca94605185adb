' Finds the type-of-service GUID recorded for one pairing of billing account and equipment/service
' type. Each constructor calls InitCommand after the base constructor. ConfigureBuilder builds a
' SELECT of TypeOfServiceGUID filtered on both keys and stores the two parameter positions in
' fields. LoadTypeOfService writes the caller's GUIDs into those positions and executes the
' command as a scalar.
Imports Supportingdata = Unique.DTO.SupportingData

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase.APIRouting
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.DTO.Table
Imports Unique.DTO.APISupportingExceptions
Imports Unique.TableMeta
Imports Unique.Utilities
Imports UniqueDTO = Unique.DTO.SupportingData

Namespace Helpers.DAOCore.Billing
Public Class BillingAccountEquipmentServiceReimbursableAssociationAllRecordLoader
    Inherits BaseSchemaCommand(Of BillingAccountEquipmentServiceReimbursableAssociation)

#Region "constructors"

    Public Sub New()
        MyBase.New()
        InitCommand()
    End Sub
    Public Sub New(e As ArgsBaseDataCommand)
        MyBase.New(e)
        InitCommand()
    End Sub

#End Region

    Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText(Sch.Fn(BillingAccountEquipmentServiceReimbursableAssociation.Fields.TypeOfServiceGUID))

        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(Sch.TableName)

        sqlBuilder.AddWhereClause()
        ' AddSQLExpression returns a nullable position, and .Value unwraps it so LoadTypeOfService
        ' can index Parameters directly; Guid.Empty is only a placeholder until that call.
        m_posBACGuid = sqlBuilder.AddSQLExpression(Sch.Fn(BillingAccountEquipmentServiceReimbursableAssociation.Fields.BillingAccountGUID), "=", Guid.Empty, System.Data.DbType.Guid).Value
        sqlBuilder.AddAndClause()
        m_posEquipTypeGuid = sqlBuilder.AddSQLExpression(Sch.Fn(BillingAccountEquipmentServiceReimbursableAssociation.Fields.EquipmentServiceTypeGUID), "=", Guid.Empty, System.Data.DbType.Guid).Value
    End Sub

#Region " Command Building Variables "
    Dim m_posBACGuid As Integer
    Dim m_posEquipTypeGuid As Integer
#End Region

    Public Function LoadTypeOfService(ByVal accountGuid As Guid, ByVal equipTypeGuid As Guid) As Guid

        ' Reuses the one prepared command, overwriting both parameters on every call.
        m_dbCommand.Parameters(m_posBACGuid).Value = accountGuid
        m_dbCommand.Parameters(m_posEquipTypeGuid).Value = equipTypeGuid

        Return GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))

        End Function
    End Class
End Namespace
