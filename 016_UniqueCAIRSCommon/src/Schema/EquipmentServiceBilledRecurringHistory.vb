' Declares the billed-recurring-history view class with an empty constructor and the metadata that
' tags it with two action-class names.
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.extensionsClass
Imports Unique.CAIRS.Common.Schema
Imports System.Windows.Forms


Namespace Schema
Partial Public Class View
#Region "View - Common for each Equipment Service"
  Public Class EquipmentServiceBilledRecurringHistory
    Implements IClsDataDefinition, IClsDatabaseView

#Region "Infrastructure Elements"

    Public Sub New()
    End Sub

#Region "Table Information"

    ''' <summary>
    ''' Returns a new MetaSchemaProperties on each call. It holds the same two action-class names as
    ''' the billed-date view, in the same order.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim pps As New Meta.DBSchema.MetaSchemaProperties

      pps.ActionClass.Add("EquipmentServiceMain")
      pps.ActionClass.Add("EquipmentServiceItem")

      Return pps
    End Function
#End Region

#End Region

  End Class

#End Region
End Class
End Namespace
