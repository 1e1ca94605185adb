' Gives the SwitchList view its meta properties, naming "Switch" as the single action class.
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class SwitchList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Methods"
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties

            ' A new collection is built on each call, so a caller's changes never reach later
            ' calls.
            props.ActionClass.Add("Switch")

            Return props
        End Function
#End Region


    End Class


End Class
End Namespace
