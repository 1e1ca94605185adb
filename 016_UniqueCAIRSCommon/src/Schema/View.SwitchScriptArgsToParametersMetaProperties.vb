' Reports schema meta properties for this view, with "Switch" as its only action class, and each
' call returns a new property object.
Imports Unique.Utilities

Namespace Schema

   Partial Public Class View
      Partial Public Class SwitchScriptArgsToParameters
         Implements IClsDatabaseView
         Implements IClsDataDefinition

         Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Meta.DBSchema.MetaSchemaProperties
            Properties.ActionClass.Add("Switch")
            Return Properties
         End Function

      End Class
   End Class

End Namespace
