' Supplies this view's metadata: a MetaSchemaProperties whose ActionClass list holds the one entry
' "CellPhone", like the other cell phone views.
Option Strict On
Option Explicit On



Namespace Schema
Partial Public Class View

    Partial Public Class CellPhoneMenuDetailedView : Implements IClsDatabaseView

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim s As New Meta.DBSchema.MetaSchemaProperties
            s.ActionClass.Add("CellPhone")
            Return s
        End Function

    End Class

End Class
End Namespace
