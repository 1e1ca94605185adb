' Menu form for the bill certification period list, driven by the
' "BillingCertifiedBills.LIST.Period" action. It replaces the generic edit form with the combined
' main form. When a record is edited, it gives that form its own copy of the selected row's data
' before showing it.
Imports CAIRS.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Infragistics.Win.UltraWinGrid
Partial Public Class Frm_BillingCombinedCertifiedUncertifiedBillsMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        'This call is required by the Win Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim ss As New CAIRSMenuListForm.MenuListHelper
        ss.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillingCertifiedBills.LIST.Period", -1, Nothing)
        ss.BannerImage = My.Resources.Images.Bill_Cert_24
        ss.Caption = "Bill Certification"
        Return ss
    End Function

 
    ''' <summary>
    ''' The new-record path and the edit path both go through CreateCustomEditForm. Both therefore
    ''' get the same callback, display option and delete delegate.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return CreateCustomEditForm()
    End Function

    Private Function CreateCustomEditForm() As Frm_BillingCombinedCertifiedUncertifiedBillsMain
        Return New Frm_BillingCombinedCertifiedUncertifiedBillsMain(AddressOf Me.CallBack, Me.DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraGridRow)
        Dim frm As Frm_BillingCombinedCertifiedUncertifiedBillsMain = Me.CreateCustomEditForm()

        Dim gridutility As New ControlUtilities.WinGridUtility.UltraGridHelper()
        Dim ds As New DataSet()
        ' This finds the DataRow that lies behind the selected grid row.
        Dim currentddatarowl As System.Data.DataRow = ControlUtilities.WinGridUtility.UltraGridHelper.GridRowRelatedDataRow(row, True)
        Dim goodDataTable As DataTable = currentddatarowl.Table
        ' Clone copies only the schema, and ImportRow then copies the row's values and row state
        ' into that empty table. Rows(0) is therefore a detached copy, and changes made through
        ' the form do not reach the grid's own table.
        goodDataTable = goodDataTable.Clone
        goodDataTable.ImportRow(currentddatarowl)
        frm.DataRowForSummary = goodDataTable.Rows(0)

        ' The form is shown only after DataRowForSummary is set, because the details form reads it
        ' when it is created.
        frm.ShowForm(Me.SelectedGuidInRow(row))


    End Sub


    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New BillingCertifiedBills())
    End Function

End Class
