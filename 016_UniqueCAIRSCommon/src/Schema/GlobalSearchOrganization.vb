' Supplies metadata for the organization global search view, tagging it with the GlobalSearch
' action class.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class View

        Partial Public Class GlobalSearchOrganization
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Returns a new properties object on each call, so changes a caller makes to it do not
            ''' carry over.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProp = New Meta.DBSchema.MetaSchemaProperties
                metaProp.ActionClass.Add(CAIRSActionClassProperties.GlobalSearch.ToString)

                Return metaProp
            End Function

        End Class

    End Class

End Namespace
