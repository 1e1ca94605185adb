' Gives the billed report view a parameterless constructor and metadata that tags it with two
' billing action class names.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class View
  Partial Public Class AssignedInvReportEquipmentServiceBilled
    Implements IClsDatabaseView, IClsDataDefinition

    Public Sub New()
    End Sub

    Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New MetaSchemaProperties
      props.ActionClass.Add("BillingAccount")
      props.ActionClass.Add("BillingReportTemplate")
      Return props
    End Function

  End Class
End Class
End Namespace
