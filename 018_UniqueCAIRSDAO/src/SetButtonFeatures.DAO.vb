' Data access for set button features. The Settings function wires the entity to its action and
' display keys. An update saves the DataSet held in the model state through the InsertUpdate
' display. A delete collects distinct feature GUIDs from the first table of the DataSet and
' removes the matching rows one ID at a time. Before deleting, the connection and transaction are
' copied from the model state onto this object.
Option Compare Binary
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports Unique.Utilities
Public Class SetButtonFeatures
    Inherits DAOBase

#Region " Settings "
    Public Sub New()
        MyBase.New(Settings)
    End Sub 'New
    ''' <summary>
    ''' Shared because it is evaluated as the argument to MyBase.New, before the instance exists.
    ''' The keys it sets name the actions and displays that the base class uses for select, insert,
    ''' delete, update, list and insert-begin.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim ds As New DAOBaseHelper("SetButtonFeatures", DAOBaseHelper.Options.None)
        '
        ds.SourceSchema = New Unique.CAIRS.Common.Schema.SetButtonFeatures
        ds.Actions.SelectKey = "SetButtonFeatures.SELECT"
        ds.Actions.InsertKey = "SetButtonFeatures.INSERT"
        ds.Actions.DeleteKey = "SetButtonFeatures.DELETE"
        ds.Actions.UpdateKey = "SetButtonFeatures.UPDATE"
        ds.Actions.ListKey = "SetButtonFeatures.LIST"
        ds.Actions.InsertBeginKey = "SetButtonFeatures.INSERT.BEGIN"
        '
        ds.Displays.InsertUpdate = "SetButtonFeatures.InsertUpdate"
        ds.Displays.List = "SetButtonFeatures.List"
        '
        Return ds
    End Function
#End Region
    Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As Utilities.ModelState, ByVal allowAnyChange As Boolean)
        ' The helper shares this object's current transaction and connection, so the save runs
        ' inside whatever transaction the caller opened.
        Dim displayHelper As New DisplayBuilderHelper(p_modelState, Transaction, Connection, Nothing)
        Dim ds As DataSet = p_modelState.HashTable.Item("DataSet")
        ' The InsertUpdate display name is passed along with the model state to pick the display
        ' used for saving.
        Dim sDisplayFn As String = GetAlternateDisplayKeyFromModelState(p_modelState, m_settings.Displays.InsertUpdate)
        Dim ButtonFeatureSaved As Boolean = displayHelper.SaveAllDataForDisplay(ds, sDisplayFn, 0, 0, DataRowState.Unchanged)
        ' The Boolean save result goes back to the caller through the model state under
        ' ReturnValue.
        p_modelState.HashTable.Add("ReturnValue", ButtonFeatureSaved)
    End Sub
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        ' Connection and transaction must be set from the model state before deleting, because the
        ' delete routine attaches these members to its command.
        Transaction = p_ModelState.HashTable.Item("DBTransaction")
        Connection = p_ModelState.HashTable.Item("DBConnection")
        Dim dsLoadData As DataSet = p_ModelState.HashTable("DataSet")
        Dim lstDeletedListings As List(Of Guid) = DoUpdate_GetListOfListingsToDelete(dsLoadData)
        Do_DeleteSetButtonFeatures(lstDeletedListings)
    End Sub
    Friend Function DoUpdate_GetListOfListingsToDelete(ByVal dsDeleted As DataSet) As List(Of Guid)
        Dim lstDeletedListings As New List(Of Guid)
        ' A missing or empty DataSet yields an empty list, so nothing is deleted.
        If ADOMod.IsDatasetWithRows(dsDeleted) Then
            Dim myset As New CAIRS.Common.Schema.View.SetButtonFeaturesDetailed
            Dim key As String = myset.Fn(CAIRS.Common.Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonFeaturesGUID)
            Dim modifiedRows As DataTable = dsDeleted.Tables(0)
            For Each dr As DataRow In modifiedRows.Rows
                ' The Original version is read because rows marked deleted expose no current
                ' values. For example, rows holding GUIDs A, A and empty yield a list of just A,
                ' since empty IDs and repeats are skipped.
                Dim FeatureId As Guid = GuidHelper.ObjectToGuid(dr(key, DataRowVersion.Original))
                If Not FeatureId = Guid.Empty Then
                    If Not lstDeletedListings.Contains(FeatureId) Then
                        lstDeletedListings.Add(FeatureId)
                    End If
                End If
            Next
        End If
        Return lstDeletedListings
    End Function

    Friend Sub Do_DeleteSetButtonFeatures(ByVal lstDeletedListings As List(Of Guid))
        Dim DispositionSettings As New CAIRS.Common.Schema.SetButtonFeatures
        Using dh As New DAOHelper(Nothing, Nothing, Nothing)
            Dim tableName As String = DispositionSettings.TableName
            Dim item As New Item(DispositionSettings.Fn(CAIRS.Common.Schema.SetButtonFeatures.Fields.SetButtonFeaturesGUID, False), "=", Guid.Empty, DbType.Guid)
            Using comm As DbCommand = BuildCommandWithoutDisplay(dh, tableName, item, Nothing, 1, "*", Nothing)
                ' The command uses the caller's connection and transaction set in DoDelete.
                comm.Connection = Connection
                comm.Transaction = Transaction
                Dim sFieldName = DispositionSettings.Fn(CAIRS.Common.Schema.SetButtonFeatures.Fields.SetButtonFeaturesGUID, False)
                For Each ListingId As Guid In lstDeletedListings
                    Dim item2 As New Item(sFieldName, "=", ListingId, DbType.Guid)
                    ' Each ID is deleted separately against the table. A zero row count raises an
                    ' exception, which stops deletion of any IDs left in the list.
                    Dim rows As Integer = DeleteRecordsMatchingSearch(DispositionSettings.TableName, item2, dh)
                    If rows = 0 Then
                        Throw New Unique.Utilities.UniqueException("Error deleting Set Button Features, call for help")
                    End If
                Next
            End Using
        End Using
    End Sub
End Class
