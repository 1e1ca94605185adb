Imports Unique.CAIRS.Common.GlobalSearch

Public Class GlobalSearchDeltaImportLogger
    Private Shared Property m_isSolrExistsOnMachine As Boolean = CoreBase.GlobalSearch.SolrUtility.SolrExistsOnMachine(False)
    Private Shared Property m_PCCL As ProducerConsumerChangeLog
    Private Shared ReadOnly Property PCCL As ProducerConsumerChangeLog
        Get
            If m_PCCL Is Nothing Then
                m_PCCL = New ProducerConsumerChangeLog
            End If
            Return m_PCCL
        End Get
    End Property

    Private Shared Property SearchCategory As New CairsNetSearchCategoryHelper(Of Object)

    ''' <summary>
    ''' Adds the data record's Unique.Utilityes.Solr.SolrConstants.Entity to the _ChangeLog entries.
    ''' </summary>
    ''' <param name="p_modelState">that contains the action key affected by changes in the ChangeLog list, and the datset of records being deleted or updated.</param>
    ''' <remarks>Adds to ChangeLog to update the SolrConstants.DeltaChangeLog xml file, 
    ''' when a data record is added, updated or deleted for a particular category.</remarks>
    Public Shared Sub AddToQueue(ByVal p_modelState As Utilities.ModelState)
        'add needed changes to the changelog if solr was installed on the machine/server.
        If Not m_isSolrExistsOnMachine Then Return

        If SearchCategory.IsAffectedByAction(p_modelState.ActionKey) Then
            Dim ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
            Dim IsDeleted As Boolean = p_modelState.ActionKey.Contains(".DELETE")

            'If the metadata attribute is provided, then use that instead of calculating it from the dataset
            If p_modelState.HashTable.Contains("SolrDeltaImportRecordGuid") Then
                PCCL.AddToQueue(GetChangeEntry(p_modelState, p_modelState.HashTable("SolrDeltaImportRecordGuid")))
            ElseIf ds IsNot Nothing _
                           AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Columns.Contains("GUID") Then
                Dim guidOrdinal = ds.Tables(0).Columns("GUID").Ordinal
                For Each dr As DataRow In ds.Tables(0).Rows
                    If dr.RowState = DataRowState.Deleted Then
                        PCCL.AddToQueue(GetChangeEntry(p_modelState, dr(guidOrdinal, DataRowVersion.Original)))
                    Else
                        PCCL.AddToQueue(GetChangeEntry(p_modelState, dr(guidOrdinal)))
                    End If
                Next
            ElseIf p_modelState.HashTable.Contains("GUID") Then
                PCCL.AddToQueue(GetChangeEntry(p_modelState, p_modelState.HashTable("GUID")))
            End If
        End If
    End Sub

    Private Shared Function GetChangeEntry(ByVal p_modelState As Utilities.ModelState, ByVal recordGuidObj As Object) As ChangeEntry
        Dim ChangeEntry As New ChangeEntry
        ChangeEntry.RecordGUID = Utilities.GuidHelper.ObjectToGuid(recordGuidObj)
        ChangeEntry.Entities = SearchCategory.EntitiesAffectedByAction(p_modelState.ActionKey)
        ChangeEntry.IsDeletedRecord = SearchCategory.AffectedByAction(p_modelState.ActionKey).ActionType = AffectedByAction.AffectedByActionType.Delete
        Return ChangeEntry
    End Function

End Class

Public Class ChangeEntry
    Public Property RecordGUID As Guid
    Public Property IsDeletedRecord As Boolean
    Public Property Entities As List(Of Unique.Utilities.Solr.SolrConstants.Entity)
End Class
