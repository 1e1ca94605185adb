Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' List window over FrmConfiguredItemOverlappingAccountListDetail: the configured items whose
''' equipment or services have no covering (or an overlapping) account, as the overlapping account
''' repair returns them (ShowForm(DataSet)).
''' </summary>
Public Class FrmConfiguredItemOverlappingAccountListMain
    Inherits FrmGenericListMain

    Public Sub New()
        Me.New("Configured items with overlapping accounts")
    End Sub

    Public Sub New(ByVal caption As String)
        MyBase.New(New UltraToolbar.ToolHelper(caption, 0), New UniqueActionSet("ConfiguredItemByAccount.LIST", Nothing, Nothing, Nothing, Nothing, Nothing))
        Me.Text = caption
    End Sub

    Protected Overrides Function CreateListForm(ByVal p_actionSet As UniqueActionSet) As FrmGenericListDetails
        Return New FrmConfiguredItemOverlappingAccountListDetail()
    End Function

End Class
