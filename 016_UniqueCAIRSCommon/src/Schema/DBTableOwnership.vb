' The table setting the global search views of View.GlobalSearchCellPhoneTaskAndCircuit.vb give each table instance
' they join (With {.DBTableOwnership = 0}). The instances in a view's GetFields and in its
' CreateViewSelectQueryText are built with the same value. Nothing else reads it.

Namespace Schema
    Partial Class CellPhoneMain
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class Site
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class CellPhoneType
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class OrgData
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class SubscriberMain
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class Vendor
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class ServiceProvider
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class GeneralTaskMain
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class Circuit
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class CircuitType
        Public Property DBTableOwnership As Integer
    End Class
    Partial Class TCOMain
        Public Property DBTableOwnership As Integer
    End Class
End Namespace
