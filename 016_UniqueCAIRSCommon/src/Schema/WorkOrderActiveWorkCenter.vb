' Supplies metadata for the WorkOrderActiveWorkCenter view: GetMetaProperties returns properties
' whose ActionClass list holds only "WorkOrder". The class is declared Partial and implements both
' the view and data-definition interfaces.
Option Explicit On
Option Strict On

Imports Unique.UtilityBase

Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.CairsUtils

Namespace Schema
    Partial Public Class View

        Partial Public Class WorkOrderActiveWorkCenter : Implements IClsDatabaseView, IClsDataDefinition


            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnValue As New Unique.Meta.DBSchema.MetaSchemaProperties
                returnValue.ActionClass.Add("WorkOrder")
                Return returnValue
            End Function

        End Class

    End Class

End Namespace
