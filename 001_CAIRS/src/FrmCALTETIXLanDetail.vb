''' <summary>
''' The details of a CALTETIX LAN: the record editor of the CALTETIX_LAN actions (FrmCALTETIXLanMain's details).
''' </summary>
Public Class FrmCALTETIXLanDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(Unique.CAIRS.Common.Actions.CALTETIX_LAN.InsertBegin, Unique.CAIRS.Common.Actions.CALTETIX_LAN.Insert, Unique.CAIRS.Common.Actions.CALTETIX_LAN.Select, Unique.CAIRS.Common.Actions.CALTETIX_LAN.Update, Nothing, True)
        Me.InitializeComponent()
    End Sub

End Class
