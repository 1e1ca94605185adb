' Members that CrossConnect.vb uses and that none of its parts declares: the field collection its
' GetFields fills, and the name of its table (the one Unique.DTO gives for the class).

Namespace Global.Unique.CAIRS.Common.Schema
    Partial Class CrossConnect
        Public Const TblName As String = "CrossConnect"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
