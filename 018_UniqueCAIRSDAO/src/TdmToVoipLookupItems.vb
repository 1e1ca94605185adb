' Handles data access for TDM-to-VoIP lookup items, which are child rows of a lookup main record
' and are keyed by TDMToVoipLookupMainGuid. A request arrives as a ModelState whose ActionKey
' selects a custom action. Parameters and results pass through its HashTable under keys such as
' GUID, DataSet and Associations. Listing reads all items of one main record into a DataSet.
' Updating replaces the items wholesale, deleting by main GUID and then saving each incoming row
' as a new item, and then stores the association mapping text on the main record. Deleting a main
' record is refused with an exception while any association set still references it.
Imports System.Text
Imports Unique.CAIRS.Common
Imports Unique.Lib.Model.Display
Imports Unique.Utilities

Public Class TdmToVoipLookupItems
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Bundles what DAOBase works from: the action set, the display names for the insert/update and
    ''' list screens, the GUID sort field and the items table schema.
    ''' </summary>
    Private Overloads Shared Function Settings() As DAOBaseHelper
        Dim s As New DAOBaseHelper(New Common.Actions.TdmToVoipLookupItems, NameOf(TdmToVoipLookupItems))
        s.Displays.InsertUpdate = "TdmToVoipConversionLookupItems.InsertUpdate"
        s.Displays.List = "TdmToVoipConversionLookupItems.List"
        s.PrimarySortField = Schema.TDMToVoipLookupItems.Fields.GUID.ToString
        s.SourceSchema = New Schema.TDMToVoipLookupItems()
        Return s
    End Function

    ''' <summary>
    ''' Dispatches the action keys this class handles itself; any other key throws, using the
    ''' InvalidAction resource text formatted around the key.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "TdmToVoipLookupItems.LIST.GetLookupItemsByGuid"
                GetLookupItemsByGuid(p_modelState)

            Case "TdmToVoipLookupItems.UPDATE.UpdateLookupItems"
                UpdateLookupItems(p_modelState)
            Case Else : Throw New Exception(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub


#Region " GetLookupItemsByGuid "

    ''' <summary>
    ''' Reads every item belonging to the main record whose GUID is in HashTable("GUID") and returns
    ''' the result as HashTable("DataSet").
    ''' </summary>
    Private Sub GetLookupItemsByGuid(ByVal p_modelState As ModelState)
        Dim sourceTable As New CAIRS.Common.Schema.TDMToVoipLookupItems
        Dim ds As New DataSet

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim daoCmdBuilder As New DAOHelper.DAOCommandBuilder(dao)
        Dim sqlCmd As System.Data.Common.DbCommand

        Dim guid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        daoCmdBuilder.AddRawSQLText(String.Format("SELECT * FROM {0} WHERE ", sourceTable.TableName))
        daoCmdBuilder.AddSQLExpression(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.TDMToVoipLookupMainGuid.ToString, "=", guid, DbType.Guid)
        sqlCmd = daoCmdBuilder.BuildDbCommand(True)

        ds = dao.DB.ExecuteDataSet(sqlCmd)
        ' Renaming the first table to the schema's table name lets callers find it by that name,
        ' whatever name the query result was given.
        ds.Tables(0).TableName = sourceTable.TableName

        p_modelState.HashTable("DataSet") = ds
    End Sub

#End Region

#Region " UpdateLookupItems "

    ''' <summary>
    ''' HashTable must hold GUID, Associations and DataSet; Associations cannot be Nothing because
    ''' ToString is called on it directly, and the replacement items are read from the first table
    ''' of DataSet.
    ''' </summary>
    Private Sub UpdateLookupItems(ByVal ms As ModelState)
        Dim mainGuid As Guid = GuidHelper.ObjectToGuid(ms.HashTable("GUID"))
        Dim mappedProjectAssociations As String = ms.HashTable("Associations").ToString
        Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)

        DeleteOldAndSaveNewLookupItems(mainGuid, ds)

        ' The items are replaced even when the GUID is empty; only the association update depends
        ' on a non-empty GUID.
        If mainGuid <> Guid.Empty Then
            UpdateProjectWithMappedAssociations(mainGuid, mappedProjectAssociations)
        End If
    End Sub

#Region " UpdateLookupItems Children "

#Region " DeleteOldAndSaveNewLookupItems "

    ''' <summary>
    ''' Deleting comes first so the re-added rows do not end up beside copies of themselves from the
    ''' previous save.
    ''' </summary>
    Private Sub DeleteOldAndSaveNewLookupItems(ByVal mainGuid As Guid, ByVal dataSet As DataSet)
        DeleteLookupItems(mainGuid)
        AddNewLookupItems(dataSet)
    End Sub

    Private Sub AddNewLookupItems(ByVal dataSet As DataSet)
        Dim dt As DataTable
        dt = dataSet.Tables(0)

        ' Each row becomes a new TDMToVoipLookupItem with a freshly generated GUID, so item GUIDs
        ' change on every update. The main GUID is taken from the row itself, not from the
        ' mainGuid used for the delete, so a row carrying a different main GUID is saved under
        ' that one.
        For Each row As DataRow In dt.Rows
            Dim lkpItm As New TDMToVoipLookupItem

            lkpItm.GUID = System.Guid.NewGuid
            lkpItm.TDMToVoipLookupMainGuid = GuidHelper.ObjectToGuid(row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.TDMToVoipLookupMainGuid))
            lkpItm.DN = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.DN).ToString
            lkpItm.MACAddress = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.MACAddress).ToString
            lkpItm.SetType = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.SetType).ToString
            lkpItm.Switch = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Switch).ToString
            lkpItm.IPAddress = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.IPAddress).ToString
            lkpItm.Features = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Features).ToString
            lkpItm.Description = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Description).ToString
            lkpItm.Misc1 = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Misc1).ToString
            lkpItm.Misc2 = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Misc2).ToString
            lkpItm.Misc3 = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Misc3).ToString
            lkpItm.Misc4 = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Misc4).ToString
            lkpItm.Misc5 = row.Item(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.Misc5).ToString

            lkpItm.Save()
        Next
    End Sub

    ''' <summary>
    ''' Removes all items of one main record. Any failure is rethrown as a plain Exception that
    ''' carries only the original message text.
    ''' </summary>
    Private Sub DeleteLookupItems(ByVal mainGuid As Guid)
        Try
            Dim deleteSql = New CAIRS.Common.Schema.TDMToVoipLookupItems

            Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
            Dim dcb As New DAOHelper.DAOCommandBuilder(dao)
            Dim sqlCmd As System.Data.Common.DbCommand

            dcb.AddRawSQLText(String.Format("DELETE FROM {0} WHERE ", deleteSql.TableName))
            dcb.AddSQLExpression(CAIRS.Common.Schema.TDMToVoipLookupItems.Fields.TDMToVoipLookupMainGuid.ToString, "=", mainGuid, DbType.Guid)
            sqlCmd = dcb.BuildDbCommand(True)

            dao.DB.ExecuteNonQuery(sqlCmd)

        Catch ex As Exception
            Throw New Exception(String.Format("SQL error deleting existing Lookup items: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Builds UPDATE &lt;main table&gt; SET SpreadsheetFieldAssociations = value WHERE GUID =
    ''' mainGuid, storing the mapping string on the matching main lookup row.
    ''' </summary>
    Private Sub UpdateProjectWithMappedAssociations(ByVal mainGuid As Guid, ByVal mappedProjectAssociations As String)
        Try

            Dim mainLkp As New CAIRS.Common.Schema.TDMToVoipLookupMain
            Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
            Dim dcb As New DAOHelper.DAOCommandBuilder(dao)
            Dim sqlCmd As System.Data.Common.DbCommand

            Dim assoItms As New CAIRS.Common.Schema.TDMToVoipAssociationItems

            dcb.AddRawSQLText(String.Format("UPDATE {0} SET ", mainLkp.TableName))
            dcb.AddSQLExpression(CAIRS.Common.Schema.TDMToVoipLookupMain.Fields.SpreadsheetFieldAssociations.ToString, "=", mappedProjectAssociations, DbType.String)
            dcb.AddRawSQLText(" WHERE ")
            dcb.AddSQLExpression(CAIRS.Common.Schema.TDMToVoipLookupMain.Fields.GUID.ToString, "=", mainGuid, DbType.Guid)
            sqlCmd = dcb.BuildDbCommand(True)

            dao.DB.ExecuteNonQuery(sqlCmd)

        Catch ex As Exception
            Throw New Exception(String.Format("SQL error updating association mapping value: {0}", ex.Message))
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region " DoDelete "

    ''' <summary>
    ''' Association sets that reference the record are checked first, and if any exist
    ''' LookupItemsInUse throws, so nothing is removed. Otherwise the items are deleted before the
    ''' main row, and the main row is deleted only if it was found.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As ModelState)
        Dim lookupMainGuid As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))
        Dim lookupMain As TDMToVoipLookupMain = TDMToVoipLookupMain.FirstOrDefault(String.Format("WHERE {0} = @0", "GUID"), lookupMainGuid)

        Dim associationSets As List(Of TDMToVoipAssociationMain) = ExistsOnAssociationSet(lookupMainGuid)

        If LookupItemsInUse(associationSets) = False Then
            DeleteLookupItems(lookupMainGuid)
            If lookupMain IsNot Nothing Then
                lookupMain.Delete()
            End If
        End If
    End Sub

#Region " Child functions "

    ''' <summary>
    ''' Never returns True: with one or more sets it throws a message listing each set's
    ''' Association_Set on its own line, and with none it returns False.
    ''' </summary>
    Private Function LookupItemsInUse(ByVal assoSets As List(Of TDMToVoipAssociationMain)) As Boolean
        If assoSets.Count > 0 Then
            Dim sbProjectToKeep As New StringBuilder
            sbProjectToKeep.AppendLine("")

            For Each associationSet As TDMToVoipAssociationMain In assoSets
                sbProjectToKeep.AppendLine(String.Format("{0}", associationSet.Association_Set))
            Next
            Throw New Exception(String.Format("Please remove this Lookup Table from the following Associations Sets before deleting: {0}{1}", ControlChars.NewLine, sbProjectToKeep.ToString))
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the association sets whose LookupMainGuid equals the given GUID.
    ''' </summary>
    Private Function ExistsOnAssociationSet(ByVal lookMainGuid As Guid) As List(Of TDMToVoipAssociationMain)
        Dim assoMainList As List(Of TDMToVoipAssociationMain) = TDMToVoipAssociationMain.Fetch(String.Format(" where {0} = @0 ", "LookupMainGuid"), lookMainGuid)
        Return assoMainList
    End Function

#End Region

#End Region

End Class
