''' <summary>
''' The details of a CALTETIX zone: the record editor of the CALTETIXZone actions (FrmCALTETIXZoneMain's details).
''' </summary>
Public Class FrmCALTETIXZoneDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.CALTETIXZone, Nothing, True)
        Me.InitializeComponent()
    End Sub

End Class
