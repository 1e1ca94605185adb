''' <summary>
''' The details of a CALTETIX emergency group: the record editor of the CALTETIXEmergencyGroup actions (FrmCALTETIXEmergencyGroupMain's details).
''' </summary>
Public Class FrmCALTETIXEmergencyGroupDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.CALTETIXEmergencyGroup, Nothing, True)
        Me.InitializeComponent()
    End Sub

End Class
