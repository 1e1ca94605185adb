' Declares a view definition over connection paths and their assignments, tagged with the
' ConnectionGroup action class for meta-schema callers. A private nested class holds one reference
' each to the connection path, per-path assignment list, cross path and cross connect schemas that
' the query reads.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Constants
Imports Unique.Meta
Imports Unique.Utilities


Namespace Schema
    Partial Public Class View

        Partial Public Class ConnectionPathWithAssignment
            Implements IClsDataDefinition, IClsDatabaseView

            ' The tables the query reads; its constructor (View.QuerySchemas.vb)
            ' creates them.
            Partial Private Class QuerySchema
                Public ConnectPath As ConnectionPath
                Public AssignmentListByPath As AssignmentListByPath
                Public CrossPath As CrossPath
                Public CrossConnect As CrossConnect
            End Class

            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim out As New DBSchema.MetaSchemaProperties
                out.ActionClass.Add(Constants.DBSchemaValues.Common.ActionClasses.ConnectionGroup)

                Return out
            End Function

        End Class


    End Class
End Namespace
