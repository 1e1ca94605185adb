' Provides data access for asset reservations attached to a work order, with WorkOrderGUID as the
' parent field and ReservedTime as the primary sort. The list, update, insert and insert-begin
' keys go to the DAOBase operations. The SELECT key instead runs Do_Select, which queries the
' reservation table directly for rows of the same asset on other work orders and places the result
' in the model state under DataSet. DoList_OrderByClause supplies the ascending ORDER BY used for
' list queries.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Imports Unique.UtilityBase
Imports Unique.Utilities

''' <summary>
''' DAO for asset reservations on a work order, sorted by StartDate. Its class name and action keys use the
''' plural "WorkOrderAssetReservations", unlike its schema class.
''' </summary>
Public Class WorkOrderAssetReservations

    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Overloads Shared Function GetSettings() As DAOBaseHelper
        ' The helper name is singular, while the action keys matched in ManageCustomActionKey use
        ' the plural prefix.
        Dim help As DAOBase.DAOBaseHelper = New DAOBaseHelper("WorkOrderAssetReservation", DAOBaseHelper.Options.ExcludeAllActions)
        help.SourceSchema = New Schema.WorkOrderAssetReservation
        help.ParentGuidFieldName = Schema.WorkOrderAssetReservation.Fields.WorkOrderGUID.ToString
        help.PrimarySortField = Schema.WorkOrderAssetReservation.Fields.ReservedTime.ToString

        Return help
    End Function

    '--------------------------------------------------------------
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "WorkOrderAssetReservations.LIST"
                MyBase.DoList(p_modelState)
            Case "WorkOrderAssetReservations.UPDATE"
                MyBase.DoUpdate(p_modelState)
            Case "WorkOrderAssetReservations.INSERT"
                MyBase.DoInsert(p_modelState)
            Case "WorkOrderAssetReservations.SELECT"
                ' SELECT bypasses the base select and uses the custom query in Do_Select.
                Do_Select(p_modelState)
            Case "WorkOrderAssetReservations.INSERT.BEGIN"
                MyBase.DoInsertBegin(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    '--------------------------------------------------------------------------------------------
    Private Sub Do_Select(ByVal p_modelState As Utilities.ModelState)

        ' A missing hash entry does not throw here, and the Guid keeps its default value. A
        ' present value that is not a Guid fails the CType.
        Dim objWorkOrderGUID = p_modelState.HashTable("WorkOrderGUID")
        Dim WorkOrderGUID As Guid = If(objWorkOrderGUID Is Nothing, Nothing, CType(objWorkOrderGUID, Guid))
        Dim objItemGUID = p_modelState.HashTable("ItemGUID")
        Dim itemGUId As Guid = If(objItemGUID Is Nothing, Nothing, CType(objItemGUID, Guid))

        Dim schWorkOrderAssetReservation As New Schema.WorkOrderAssetReservation

        'Set-up to allow for display by the WorkOrderAssetReservation class
        Dim ds As DataSet = New DataSet

        ' A DAOHelper built with no arguments supplies the connection and the adapter, and the
        ' command text is then assembled piece by piece.
        Dim helper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim cb As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helper)
        Dim cnn As System.Data.Common.DbConnection = helper.DB.CreateConnection
        Dim adapter As System.Data.Common.DbDataAdapter = helper.GetAdapterWithCommandBuilder()

        cb.AddRawSQLText("SELECT * " & _
                         "FROM " & schWorkOrderAssetReservation.TableName)
        ' The finished text reads SELECT * FROM the table WHERE AssetGUID equals the item GUID AND
        ' WorkOrderGUID differs from the order GUID. This returns the item's reservations on every
        ' other work order.
        cb.AddRawSQLText(" WHERE ")
        cb.AddRawSQLText(schWorkOrderAssetReservation.Fn(Schema.WorkOrderAssetReservation.Fields.AssetGUID, False))
        cb.AddRawSQLText(" = '" & itemGUId.ToString & "' AND ")
        cb.AddRawSQLText(schWorkOrderAssetReservation.Fn(Schema.WorkOrderAssetReservation.Fields.WorkOrderGUID, False))
        cb.AddRawSQLText(" <> '" & WorkOrderGUID.ToString & "' ")

        adapter.SelectCommand = cb.BuildDbCommand(True)
        ' Fill opens the connection when it is closed and closes it again afterwards, so no
        ' explicit Open is needed.
        adapter.SelectCommand.Connection = cnn

        adapter.Fill(ds)
        ' The caller reads the result from the DataSet entry, the same key that list displays use.
        p_modelState.HashTable.Add("DataSet", ds)

    End Sub
    '--------------------------------------------------------------------------------------------
    Protected Overrides Function DoList_OrderByClause() As String
        ' With ReservedTime as the primary field and no secondary field, this returns " ORDER BY
        ' ReservedTime ASC ".
        If m_settings.PrimarySortField <> String.Empty Then
            Dim sortClause As String = m_settings.PrimarySortField
            If m_settings.SecondarySortField <> String.Empty Then
                sortClause &= "," & m_settings.SecondarySortField
            End If
            Return (" ORDER BY " & sortClause & " ASC ")
        Else
            Return String.Empty
        End If
    End Function

End Class
