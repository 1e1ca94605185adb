' Declares empty class bodies in the Schema namespace: six are marked Partial, so other Partial
' declarations of the same class merge with them, and four are ordinary classes with no members.
Namespace Schema
    Partial Public Class SchemaStoredData

    End Class
    Partial Public Class AppearanceByUser

    End Class
    Partial Public Class ClassicMenusByUser

    End Class

    Partial Public Class FavoriteMenusByUser

    End Class

    Partial Public Class ShortcutsByUser

    End Class
    Partial Public Class RecentRecordsByUser

    End Class
    Public Class DisplayChartsByUser

    End Class
    Public Class ChartGridByUser

    End Class
    Public Class MenuSettingsByUser

    End Class
    Public Class LastUrlByUser

    End Class
End Namespace
