''' <summary>
''' The details of a CALTETIX telephony area: the record editor of the CALTETIXTelephonyArea actions (FrmCALTETIXTelephonyAreaMain's details).
''' </summary>
Public Class FrmCALTETIXTelephonyAreaDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(Unique.CAIRS.Common.Actions.CALTETIXTelephonyArea.InsertBegin, Unique.CAIRS.Common.Actions.CALTETIXTelephonyArea.Insert, Unique.CAIRS.Common.Actions.CALTETIXTelephonyArea.Select, Unique.CAIRS.Common.Actions.CALTETIXTelephonyArea.Update, Nothing, True)
        Me.InitializeComponent()
    End Sub

End Class
