' Menu tree form for certified bills. Its list comes from the "BillingCertifiedBills.LIST" action,
' which Settings supplies to the base constructor.
Imports CAIRS.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Infragistics.Win.UltraWinGrid
Partial Public Class Frm_BillingCertifiedBillsMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        'This call is required by the Win Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This is Shared so that it can be evaluated as an argument to MyBase.New, before the instance
    ''' exists.
    ''' </summary>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim ss As New CAIRSMenuListForm.MenuListHelper
        ss.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillingCertifiedBills.LIST", -1, Nothing)
        ss.BannerImage = My.Resources.Images.Bill_Cert_24
        ss.Caption = "Certified Bills"
        Return ss
    End Function

    ''' <summary>
    ''' The empty body replaces the base behaviour, so no default actions are set up here.
    ''' </summary>
    Public Overrides Sub SetDefaultActions()

    End Sub


    ''' <summary>
    ''' The empty body means selecting a record here opens no edit form.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()

    End Sub 'EditSelectedRecord

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New BillingCertifiedBills())
    End Function

End Class
