' Registers the vendor, vendor invoice and billing account action classes as the ones tied to this
' view, through the data definition interface. It is the only member defined in this file.
Option Strict On
Option Explicit On 

Imports Unique.Meta


Namespace Schema
Partial Public Class View

  Partial Public Class VendorMediaImportProjectFileRawDataList
    Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim returnValue = New DBSchema.MetaSchemaProperties

      returnValue.ActionClass.Add(Actions.Vendor.ClassName)
      returnValue.ActionClass.Add(Actions.VendorInvoice.ClassName)
      returnValue.ActionClass.Add(Actions.BillingAccount.ClassName)

      Return returnValue
    End Function


  End Class 'VendorMediaImportProjectFileRawDataList Class

End Class ' Class
End Namespace
