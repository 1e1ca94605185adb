' The kinds of asset a work order reserves (the client's clsAssetReservation in
' ClsWorkOrderMain.vb types its items by it). The reservation row stores the kind by name in
' AssetType; the kinds are the tables whose records the client reserves
' (ConfiguredSets.ReserveItems: "PortDetail", "NumberPlanListing").

Namespace Schema
    Partial Class WorkOrderAssetReservation
        Public Enum AssetTypes
            PortDetail = 0
            NumberPlanListing = 1
        End Enum
    End Class
End Namespace
