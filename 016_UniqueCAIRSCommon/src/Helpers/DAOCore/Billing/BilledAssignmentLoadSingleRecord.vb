' Loads one BilledAssignment row by GUID and returns its field values; a missing record throws an
' ApplicationException that carries the GUID in its Data under the key "GUID".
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
Imports Unique.Utilities


Namespace Helpers.DAOCore.Billing
Public Class BilledAssignmentLoadSingleRecord
    Inherits DataLoaderByGUID(Of BilledAssignment)

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.new(e)
    End Sub

    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub

#End Region


#Region " PUBLIC functions to load data "

    Public Function LoadBilledAssignment(ByVal billedAssnGuid As Guid) As FieldValueClass
        Dim dt = LoadTable(billedAssnGuid)
        If Not IsDataTableWithRows(dt) Then
            Dim ex As New ApplicationException("Billed Assignment record not found.")
            ' The GUID goes into Data rather than the message, so handlers can read it back as a
            ' value.
            ex.Data.Add("GUID", billedAssnGuid)
            Throw ex
        Else
            ' The table is wrapped in the Main helper and its current row is moved to the first
            ' row before Values is read; if several rows came back, only the first is returned.
            Dim mds = New Helpers.Table.BilledAssignment.Main(dt)
            mds.SetCurrentRowToFirstRow(True)
            Return mds.Values
        End If
    End Function

#End Region

End Class
End Namespace
