' Declares the GeneralTaskOrderList view's constructor and its meta properties. GetMetaProperties
' returns a new MetaSchemaProperties on each call, holding the single action class "WorkOrder".
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class View

        Partial Public Class GeneralTaskOrderList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Public Sub New()
            End Sub

            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New MetaSchemaProperties
                properties.ActionClass.Add("WorkOrder")
                Return properties
            End Function

        End Class

    End Class
End Namespace
