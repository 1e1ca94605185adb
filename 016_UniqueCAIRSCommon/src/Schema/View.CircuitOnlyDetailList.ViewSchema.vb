' Holds the circuit, circuit type, site and organisation schemas for the circuit detail list. Each
' is a settable auto-property initialised to a new instance.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class CircuitOnlyDetailList
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub

            ' Primary Fields
            Public Property Circuit As New Circuit
            Public Property CircuitType As New CircuitType

            Public Property Site As New Site
            Public Property OrgPath As New OrgData

        End Class
    End Class
End Class
End Namespace
