''' <summary>
''' Details of a switch feature (Actions.SwitchFeatureManagement), shown by FrmFeatureManagementMain.
''' After each load it tells the window whether the feature's trigger tools apply: they do for a
''' saved feature, not for one that is still being added.
''' </summary>
Public Class FrmFeatureManagementDetails
    Inherits FrmGenericEditDetails

    ''' <summary>Whether the tools of the window's "Triggers" ribbon group are enabled.</summary>
    Public Class ManageTriggerRibbonToolsEventArgs
        Inherits EventArgs

        Public Sub New(ByVal isEnabled As Boolean)
            Me.IsEnabled = isEnabled
        End Sub

        Public ReadOnly Property IsEnabled As Boolean
    End Class

    Public Event ManageTriggerRibbonTools(ByVal sender As Object, ByVal e As ManageTriggerRibbonToolsEventArgs)

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.SwitchFeatureManagement)
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False
        RaiseEvent ManageTriggerRibbonTools(Me, New ManageTriggerRibbonToolsEventArgs(Not IsNewRecord))
        Return True
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not MyBase.SaveDetails_AfterSave() Then Return False
        RaiseEvent ManageTriggerRibbonTools(Me, New ManageTriggerRibbonToolsEventArgs(True))
        Return True
    End Function

End Class
