Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CoreBase
Imports Unique.Utilities
Public Class FrmGenericOrderListDetail
    ' to be used to add order or trouble pass from the button given
    Public Sub New(ByVal p_actionSet As UniqueActionSet)
        MyBase.New(p_actionSet, True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        GridSearchControl1.BannerImage = My.Resources.Images.Orders_Troubles
        GridSearchControl1.BannerLabelText = p_actionSet.CustomCaption
    End Sub
    Private Property IsTroubleType As Boolean
    Public Overrides Sub EditRecord(rowManager As UniqueRowManager)
        'This dialog needs to know the Related DataRow!
        Dim FieldName = Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString
        ' Lists whose rows lack the trouble-type column open every record as a work order rather
        ' than a trouble report.
        If rowManager.RelatedDataRow.Table.Columns.Contains(FieldName) Then
            ' A null or unreadable value also counts as not a trouble report.
            IsTroubleType = ConvHelper.TryBoolean(rowManager.RelatedDataRow(FieldName), False)
        Else
            IsTroubleType = False
        End If

        MyBase.EditRecord(rowManager)
    End Sub

    ''' <summary>
    ''' Creates and instance of the Edit control we will display
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Uses the flag from the most recent EditRecord call; before any call it is False, giving
        ' a work order editor.
        Return New FrmParent_WorkOrderMain(Nothing, IsTroubleType, Nothing)
    End Function
    Protected Overrides Function EditRecordActionset() As UniqueActionSet
        Dim ACC As New Unique.CAIRS.Common.Actions.WorkOrderMain

        Return New UniqueActionSet(ACC, Nothing)

    End Function
End Class
