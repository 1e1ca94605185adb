' Declares the BuildingEmergencyResponseLocationList view type as an IClsDatabaseView with a
' constructor that does nothing.
Namespace Schema
Partial Public Class View

    Partial Public Class BuildingEmergencyResponseLocationList
        Implements IClsDatabaseView

        Public Sub New()
        End Sub

#Region "Column Names"
#End Region


#Region "Properties, Subs, and Functions"

#End Region
    End Class
End Class
End Namespace
