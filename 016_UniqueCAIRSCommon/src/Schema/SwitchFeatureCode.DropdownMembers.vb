' Members of SwitchFeatureCode that the manufacturer feature name dropdown of
' View.FeatureKeyMapFeaturesDetailed (View.PreventiveMaintenanceQuerySchemas.vb) reads and that none of its parts declares: the
' key column it selects first (the column the dropdown then renames from "GUID" to ValueKEY) and
' the table it selects from.

Namespace Schema
    Partial Class SwitchFeatureCode
        ''' <summary>
        ''' The key column of the feature code table.
        ''' </summary>
        Public ReadOnly Property Index_of As Fields
            Get
                Return Fields.GUID
            End Get
        End Property

        ''' <summary>
        ''' The feature code table, as it is named in SQL.
        ''' </summary>
        Public ReadOnly Property MainTable As String
            Get
                Return TableName
            End Get
        End Property
    End Class
End Namespace
