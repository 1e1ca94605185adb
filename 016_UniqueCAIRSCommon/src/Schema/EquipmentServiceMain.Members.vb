' Members that the classes of EquipmentServiceMain.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class EquipmentServiceMain
        Public Const TblName As String = "EquipmentServiceMain"
        ''' <summary>Name this object type is registered under in action-class lists (views joining it add it); the same as TblName.</summary>
        Public Const ObjectGuidId As String = TblName
    End Class
End Namespace
