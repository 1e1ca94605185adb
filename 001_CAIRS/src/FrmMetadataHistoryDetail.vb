''' <summary>
''' Shows one system metadata history record by plugging its action and control into the generic
''' detail form, then copying the standard and custom JSON into text boxes after loading.
''' </summary>
Public Class FrmMetadataHistoryDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.SystemMetadataHistory, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.amcDetails = AmcMetadataHistory

    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Only the first display row is read, so at least one row must be loaded.
        Dim dto As Unique.DTO.Table.SystemMetadataHistory.DTOBasic = Unique.CoreBase.DTO.Transfer.From.DataRow(Of Unique.DTO.Table.SystemMetadataHistory.DTOBasic)(amcDetails.DisplayTable.Rows(0))

        txtStandardJSON.Text = dto.JSONStandard
        txtCustomJSON.Text = dto.JSONCustom

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

End Class
