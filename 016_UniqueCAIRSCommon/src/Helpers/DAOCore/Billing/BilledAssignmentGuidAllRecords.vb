' Loads the GUID of every BilledAssignment row through the all-records loader base, selecting that
' one column only; callers read each row's value with GetGuid.
Imports Unique.CAIRS.Common.Display.BillingAccount
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers.DWHelpers.TransactionHelpers
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Main
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.APISupportingExceptions
Imports Unique.DTO.Table
Imports Unique.DTO.Table.EquipmentServiceCategoryTypeLink
Imports Unique.DTO.Table.EquipmentServiceType
Imports Unique.TableMeta


Namespace Helpers.DAOCore.Billing
Public Class BilledAssignmentGuidAllRecords
    Inherits DataLoaderAllRecords(Of BilledAssignment)

#Region "Constructors"


    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.new(e)
    End Sub
    Public Sub New(e As DAODataCommand.ArgsBaseDataCommand, info As DAODataCommand.ArgsBaseQueryInfo)
        MyBase.New(e, info)
    End Sub
    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub

#End Region

#Region " SQL FIELD LISTS and Clauses"

#Region " SQL FIELD LISTS "

    ''' <summary>
    ''' Starts the SELECT and emits just the GUID column, so GUID is the first column of each row
    ''' that GetGuid reads; the rest of the statement comes from the base loader.
    ''' </summary>
    Protected Overrides Sub AddSelectClause(ByVal sqlBuilder As ICommandBuilder)
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText(Sch.Fn(BilledAssignment.Fields.GUID))
    End Sub

#End Region

#End Region

#Region " PUBLIC functions to load data "

    ''' <summary>
    ''' Reads ordinal 0 of the reader's current row, so the caller must have advanced the reader
    ''' with Read first; it relies on GUID being the one column AddSelectClause puts in the list.
    ''' </summary>
    Public Function GetGuid(readGuid As System.Data.Common.DbDataReader) As Guid
        Return readGuid.GetGuid(0)
    End Function

#End Region

End Class
End Namespace
