' Inserts one billed charge row, either recurring or one-time. Both classes create an
' InsertChargeHelper in ConfigureBuilder, which adds the shared fields and keeps their parameter
' positions. AddRecord fills those positions from the data object and runs the insert as a
' non-query. The recurring command also adds bill-from and bill-to date fields and keeps their
' positions on the helper.
Imports Enterprise = Unique.DTO.Account
Imports Supportingdata = Unique.DTO.SupportingData

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase.APIRouting
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing

Namespace Helpers.DAOCore.Billing
Public Class InsertRecurringCharge
    Inherits BaseInsertCommand(Of EquipmentServiceBilledRecurring)

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

    Public Sub New(cnx As CoreBase.Root.DAOCore.IConnectionManager)
        MyBase.New(cnx)
    End Sub

    Public Sub New(manager As CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(manager)
    End Sub

#End Region

    ''' <summary>
    ''' Created by ConfigureBuilder and used by AddRecord, so the builder must have run before the
    ''' first insert.
    ''' </summary>
    Private m_helper As InsertChargeHelper

#Region "Configure Builder"

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)
        m_helper = New InsertChargeHelper()
        m_helper.ConfigureBuilderBase(sqlBuilder, Sch)

        ' Date.Now is only the initial value; AddRecord replaces both dates with BillFromDate and
        ' BillToDate on every call.
        m_helper.Pos.RecurringStartDate = sqlBuilder.AddField(Sch.Fn(EquipmentServiceBilledRecurring.Fields.Bill_From_Date), Date.Now, DbType.Date)
        m_helper.Pos.RecurringEndDate = sqlBuilder.AddField(Sch.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date), Date.Now, DbType.Date)
    End Sub

#End Region
    Public Sub AddRecord(data As BilledAssignmentItemRecurring)
        ' The shared fields are set first, then the two dates at the positions saved when the
        ' command was built.
        m_helper.SetParameters(m_dbCommand, data)
        m_dbCommand.Parameters(m_helper.Pos.RecurringStartDate).Value = data.BillFromDate
        m_dbCommand.Parameters(m_helper.Pos.RecurringEndDate).Value = data.BillToDate

        Dim rows = DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        ' Zero affected rows is treated as a failed insert and raised as a DataException.
        If rows = 0 Then Throw New DataException("Failed to insert recurring charge for billing.")

    End Sub

End Class


Public Class InsertOneTimeCharge
    Inherits BaseInsertCommand(Of EquipmentServiceBilledOneTime)

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.new(e)
    End Sub

    Public Sub New(cnx As CoreBase.Root.DAOCore.IConnectionManager)
        MyBase.New(cnx)
    End Sub

    Public Sub New(manager As CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(manager)
    End Sub

#End Region

    Private m_helper As InsertChargeHelper

#Region "Configure Builder"

    ''' <summary>
    ''' Only the shared helper fields are added, because one-time charges carry no date range.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)
        m_helper = New InsertChargeHelper()
        m_helper.ConfigureBuilderBase(sqlBuilder, Sch)
    End Sub

#End Region
    Public Sub AddRecord(ByVal data As BilledAssignmentItemOneTime)
        m_helper.SetParameters(m_dbCommand, data)

        Dim rows = DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        If rows = 0 Then Throw New DataException("Failed to insert recurring charge for billing.")

    End Sub
End Class
End Namespace
