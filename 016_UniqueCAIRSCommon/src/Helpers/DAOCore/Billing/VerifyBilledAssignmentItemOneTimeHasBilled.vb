' Answers whether an assigned item has one-time billing by building a SELECT of the GUID column
' from the one-time billed table, filtered on the assigned-item GUID. Each constructor creates the
' schema object and then calls InitCommand. HasBilled writes the item GUID into the command's
' first parameter and runs the command as a scalar.
Option Explicit On
Option Strict On
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Namespace Helpers.DAOCore.Billing

    ''' <summary>
    ''' Tells whether any one-time billed row exists for an assigned item.
    ''' </summary>
    Public Class VerifyBilledAssignmentItemOneTimeHasBilled
        Inherits BaseCommand
        ''' <summary>
        ''' Supplies the table and column names that ConfigureBuilder uses, so each constructor sets
        ''' it before calling InitCommand.
        ''' </summary>
        Private m_schOneTime As Schema.EquipmentServiceBilledOneTime
        ''' <summary>
        ''' Alias for the single selected column.
        ''' </summary>
        Private Const m_fnGUID As String = "GUID"
        Public Sub New()
            MyBase.New()
            m_schOneTime = New Schema.EquipmentServiceBilledOneTime()
            InitCommand()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            m_schOneTime = New Schema.EquipmentServiceBilledOneTime()
            InitCommand()
        End Sub
        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            m_schOneTime = New Schema.EquipmentServiceBilledOneTime()
            InitCommand()
        End Sub
        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            m_schOneTime = New Schema.EquipmentServiceBilledOneTime()
            InitCommand()
        End Sub
        Protected Overrides Sub BeforeInitCommand()
            m_schOneTime = New Schema.EquipmentServiceBilledOneTime()
            MyBase.BeforeInitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            Dim selectFieldList As New List(Of ISelectField)
            selectFieldList.Add(SelectField.Create(m_schOneTime.Fn(Schema.EquipmentServiceBilledOneTime.Fields.GUID), m_fnGUID))
            sqlBuilder.AddSelectFromTableWithFieldList(selectFieldList, m_schOneTime.TableName)
            sqlBuilder.AddWhereClause()
            ' Guid.Empty is only the build-time value. HasBilled overwrites parameter index 0, so
            ' this expression's parameter must stay the command's first parameter.
            sqlBuilder.AddSQLExpression(m_schOneTime.Fn(Schema.EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID), "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' Any result other than Nothing counts as billed. An empty result therefore has to come
        ''' back as Nothing, not DBNull.
        ''' </summary>
        Public Function HasBilled(ByVal billedAssignmentItemGUID As Guid) As Boolean
            m_dbCommand.Parameters(0).Value = billedAssignmentItemGUID
            ' The scalar is the first column of the first row, so an item with two billed rows
            ' still yields one GUID and True.
            Dim result As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)
            Return (result IsNot Nothing)
        End Function

    End Class


End Namespace
