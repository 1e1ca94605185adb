' Registers the Circuit action class as aware of the circuit-only detail list view through its
' meta properties, which makes the view available for use as a dictionary definition.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class CircuitOnlyDetailList
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim Properties As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            '---- Defined Objects that are aware of this view
            Properties.ActionClass.Add("Circuit")
            Return Properties
        End Function

    End Class

End Class
End Namespace
