' Declares only the insert/update display key for PreventiveMaintenanceJobLandRadioAssoc. This
' non-partial class overrides nothing else, so Fill, OrderByFields and SkipFillSchema come from
' DisplayItemBase unchanged.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil

Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobLandRadioAssoc
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobLandRadioAssoc)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
            End Class

        End Class
    End Class
End Namespace
