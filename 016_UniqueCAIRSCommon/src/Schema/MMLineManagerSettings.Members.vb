' Members that the classes of MMLineManagerSettings.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    ''' <summary>
    ''' The SettingKey column of the one-row setting tables MMLocalSetting and MMEnterpriseSetting,
    ''' which always holds "Local" or "Enterprise": Length is the column size, that of the longer key.
    ''' </summary>
    Public Class SettingKey
        Public Const Length As Integer = 10
    End Class

    Partial Class MMLocalSetting
        Public Const TblName As String = "MMLocalSetting"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class MMEnterpriseSetting
        Public Const TblName As String = "MMEnterpriseSetting"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class MMLineManager
        Public Const TblName As String = "MMLineManager"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class MMLineManagerSetting
        Public Const TblName As String = "MMLineManagerSetting"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class MMLineDevice
        Public Const TblName As String = "MMLineDevice"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
