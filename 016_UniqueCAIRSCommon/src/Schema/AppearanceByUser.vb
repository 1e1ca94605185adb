Namespace Schema
    ''' <summary>
    ''' These classes declare no members, so their instances carry no state.
    ''' </summary>
    Public Class SchemaStoredData

    End Class
    Public Class AppearanceByUser

    End Class
    Public Class ClassicMenusByUser

    End Class

    Public Class FavoriteMenusByUser

    End Class

    Public Class ShortcutsByUser

    End Class
    Public Class RecentRecordsByUser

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
