' LoadGrid binds this grid to the speed dial member table of the given DataSet, then has Displays
' apply its extended display properties to the grid.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Public Class SpeedDialMemberDisplay

#Region "Overrides"
    Public Sub LoadGrid(ByVal dataSet As DataSet)

        Me.DataMember = Schema.SpeedDialGroupMember.TblName
        Me.DataSource = dataSet

        Dim memberdisplayGridDisplays As New Displays
        memberdisplayGridDisplays.SetExtendedProperties(dataSet, Me, False, 0, False, Nothing, Nothing)

    End Sub

#End Region

End Class
