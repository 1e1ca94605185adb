' Members that the class of NumberPlanDataSync.vb uses and that none of its parts declares: the
' name of its table (the one Unique.DTO gives for it).

Namespace Schema
    Partial Class NumberPlanDataSync
        Public Const TblName As String = "NumberPlanDataSync"
    End Class
End Namespace
