' Reads the Item_Type column of one BilledAssignment row by GUID through the scalar loader base
' and turns it into the ItemType enum.
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers.DTOBasic.DailyWork
Imports Unique.Utilities.SharpDevelop
Imports Unique.Utilities.Serialization
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Billing
    Public Class BilledAssignmentLoadItemType
        Inherits DAODataCommand.ScalarLoaderByGUID(Of BilledAssignment)

#Region "constructors"
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.new(e)
        End Sub

        Public Sub New(ByVal cnx As CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
        End Sub

        Public Sub New(ByVal manager As CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
        End Sub

#End Region
        ''' <summary>
        ''' Returns Nothing when the scalar result is Nothing; otherwise the value goes through
        ''' CByte before the enum cast, so a stored 2 becomes the ItemType whose underlying value is
        ''' 2.
        ''' </summary>
        Public Function LoadItemType(billedAssnGuid As Guid) As Nullable(Of DTO.Table.BilledAssignment.ItemType)
            Dim x = ExecuteScalar(billedAssnGuid)

            If x Is Nothing Then
                Return Nothing
            End If

            Return CType(CByte(x), DTO.Table.BilledAssignment.ItemType)
        End Function

        ''' <summary>
        ''' The one column the scalar query selects.
        ''' </summary>
        Protected Overrides Function SelectClauseFieldList() As String
            Return Sch.Fn(BilledAssignment.Fields.Item_Type)
        End Function
    End Class
End Namespace
