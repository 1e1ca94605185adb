' Members that the classes of NumberPlanListing.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class NumberPlanListing
        Public Const TblName As String = "NumberPlanListing"
        Private m_DbFields As DBFieldCollection
        ' The kinds of dial plan number that Number_Type holds; the stored values are the DTO's
        ' (Unique.DTO.Table.NumberPlanListing.NumberType).
        Public Enum NumberType As Byte
            DID = Global.Unique.DTO.Table.NumberPlanListing.NumberType.DID
            NonDID = Global.Unique.DTO.Table.NumberPlanListing.NumberType.NonDID
            Reserved = Global.Unique.DTO.Table.NumberPlanListing.NumberType.Reserved
            ' The main number of a set (018 SwitchSync marks a reserved number so); not in the DTO enum: the next free value.
            MainNumber = 3
            ' A listing whose number type is unknown (NULL) and a number owned by the call manager (018 NumberPlanListing); the next free values.
            EmptyValue = 4
            CUCM = 5
        End Enum
    End Class
End Namespace
