' Tags the AccountLastCurrentDueDate view with the BillingAccount and BilledAssignmentAccount
' action classes through GetMetaProperties.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class AccountLastCurrentDueDate
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        ' A new properties object is built on each call, so changes a caller makes to the returned
        ' list never reach later callers.
        properties.ActionClass.Add("BillingAccount")
        properties.ActionClass.Add("BilledAssignmentAccount")
        Return properties

      End Function

    End Class


  End Class
End Namespace
