' Members that the classes of CustomizationSchemas.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class CurrencyExchangeRateType
        Public Const TblName As String = "CurrencyExchangeRateType"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class FrameworkFieldCustomName
        Public Const TblName As String = "FrameworkFieldCustomName"
        ' Width of the two name columns, as the hidden/read-only field tables size StandardFieldName.
        Public Const StandardNameLengthConst As Integer = 150
        Public StandardNameLength As Integer
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class FrameworkDisplayHiddenFieldSystem
        Public Const TblName As String = "FrameworkDisplayHiddenFieldSystem"
        ' Width of DisplayKey, as BaseDisplayCustomization sizes the same display key column.
        Public Const DisplayKeyLengthConst As Integer = 100
        Public DisplayKeyLength As Integer
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class FrameworkDisplayHiddenFieldProfile
        Public Const TblName As String = "FrameworkDisplayHiddenFieldProfile"
        ' Width of DisplayKey, as BaseDisplayCustomization sizes the same display key column.
        Public Const DisplayKeyLengthConst As Integer = 100
        Public DisplayKeyLength As Integer
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class FrameworkDisplayHiddenFieldUser
        Public Const TblName As String = "FrameworkDisplayHiddenFieldUser"
        ' Width of DisplayKey, as BaseDisplayCustomization sizes the same display key column.
        Public Const DisplayKeyLengthConst As Integer = 100
        Public DisplayKeyLength As Integer
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class FrameworkDisplayReadOnlyFieldProfile
        Public Const TblName As String = "FrameworkDisplayReadOnlyFieldProfile"
        ' Width of DisplayKey, as BaseDisplayCustomization sizes the same display key column.
        Public Const DisplayKeyLengthConst As Integer = 100
        Public DisplayKeyLength As Integer
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class FrameworkDisplayReadOnlyFieldUser
        Public Const TblName As String = "FrameworkDisplayReadOnlyFieldUser"
        ' Width of DisplayKey, as BaseDisplayCustomization sizes the same display key column.
        Public Const DisplayKeyLengthConst As Integer = 100
        Public DisplayKeyLength As Integer
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
