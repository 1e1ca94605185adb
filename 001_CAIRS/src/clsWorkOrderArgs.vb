' Serializable argument holder that carries a work order GUID along with a callback, visible only
' within the assembly, that receives the GUID of a record once it has been saved.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Enums

<Serializable()> Public Class clsWorkOrderArgs
    Private m_WorkOrderGUID As Guid
    Private saveRecordDelegate As RecordSaved

    Public Property WorkOrderGUID() As Guid
        Get
            Return m_WorkOrderGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkOrderGUID = value
        End Set
    End Property

    Friend Property SavedRecord() As RecordSaved
        Get
            Return saveRecordDelegate
        End Get
        Set(ByVal value As RecordSaved)
            saveRecordDelegate = value
        End Set
    End Property

    Friend Delegate Sub RecordSaved(ByVal recordGUID As Guid)

End Class
