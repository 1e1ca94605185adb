Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Customer code notice management (FrmCustomerCodeEnhancedMenu's custom action): a list window
''' over FrmCustomerCodeNoticeTemplateListDetail, the notice templates
''' ("CustomerCodeNoticeMain.LIST") and their editor.
''' </summary>
Public Class FrmCustomerCodeNoticeManagementMain
    Inherits FrmGenericListMain

    Private Const mc_Caption As String = "Customer Code Notice Templates"

    Public Sub New()
        MyBase.New(New UltraToolbar.ToolHelper(mc_Caption, 0), New UniqueActionSet("CustomerCodeNoticeMain.LIST", Nothing, Nothing, Nothing, Nothing, mc_Caption))
        Me.Text = mc_Caption
    End Sub

    Protected Overrides Function CreateListForm(ByVal p_actionSet As UniqueActionSet) As FrmGenericListDetails
        Return New FrmCustomerCodeNoticeTemplateListDetail()
    End Function

End Class
