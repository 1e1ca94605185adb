' Looks up the primary billing site GUID of the number plan that owns a given number plan listing.
' ConfigureBuilder builds a single-row select that joins the listing table to the number plan main
' table and filters on the listing GUID as a parameter, and it records that parameter's position.
' GetPrimaryBillingSiteGuid writes the caller's GUID into that parameter, runs the command as a
' scalar, and converts the result to a Guid.
Option Strict On
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.OldSet

    Public Class GetPrimaryBillingSiteForNumberPlanListingGUID
        Inherits CoreBase.Root.DAOCore.DAODataCommand.BaseCommand

        ''' <summary>
        ''' Index of the listing GUID parameter in m_dbCommand.Parameters. It is captured while the
        ''' where clause is built and used on every call to set the filter value.
        ''' </summary>
        Private m_posListingGuid As Integer

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal cnx As CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            InitProperties()
        End Sub

        Public Sub New(ByVal manager As CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)

            Dim numberPlanListingSchema As New NumberPlanListing
            Dim numberPlanMainSchema As New NumberPlanMain

            sqlBuilder.AddSelectClause()
            ' TOP 1 keeps the scalar to one row even if the join matches more than one number plan
            ' row.
            sqlBuilder.AddTopClause(1)
            sqlBuilder.AddRawSQLText(numberPlanMainSchema.Fn(NumberPlanMain.Fields.PrimaryBillingSiteGUID, True))
            sqlBuilder.AddFromClause()
            sqlBuilder.AddInnerJoin(numberPlanListingSchema.TableName, numberPlanListingSchema.Fn(NumberPlanListing.Fields.NumberPlanGUID), numberPlanMainSchema.TableName, numberPlanMainSchema.Fn(NumberPlanMain.Fields.GUID))
            sqlBuilder.AddWhereClause()
            ' The value given here is only the initial parameter value, and
            ' GetPrimaryBillingSiteGuid overwrites it before every execution.
            m_posListingGuid = sqlBuilder.AddSQLExpression(numberPlanListingSchema.Fn(NumberPlanListing.Fields.GUID, True), "=", Guid.Empty, DbType.Guid).Value

        End Sub

        Public Function GetPrimaryBillingSiteGuid(ByVal numberPlanListingGuid As Guid) As Guid
            m_dbCommand.Parameters(m_posListingGuid).Value = numberPlanListingGuid
            Dim data = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)
            Dim siteGuid = Utilities.GuidHelper.ObjectToGuid(data)
            Return siteGuid
        End Function

    End Class

End Namespace
