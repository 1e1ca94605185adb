' Members that the classes of View.SpSetCiscoAndAllSets.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class SP_SetCisco
            Public Const ViewNameShared As String = "SP_SetCisco"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SP_AllSets
            Public Const ViewNameShared As String = "SP_AllSets"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    ''' <summary>
    ''' The kinds of set an asset list draws from. SP_AllSets writes the value into its DeviceType
    ''' column to tell which set view (SP_SetAS5300, SP_SetCisco or SP_SetDevice) each row came
    ''' from; the view casts it to TINYINT, so the values stay within 0 to 255.
    ''' </summary>
    Public NotInheritable Class Asset
        Private Sub New()
        End Sub

        Public Enum AssetItemType As Byte
            AS5300
            Cisco
            Device
        End Enum
    End Class
End Namespace
