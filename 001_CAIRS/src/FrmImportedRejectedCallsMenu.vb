' Lists imported call records that were rejected, with two named views (unbilled and billed calls
' with a default account), each of which loads its own list query. The constructor passes settings
' built by GetSettings to the base menu form. When a view is picked, DoViewGrouping maps its
' caption to a list name, and InitForm either replays the last view or falls back to the unbilled
' list. Editing a row first pulls a number from whichever known column the row carries. It then
' either looks up the cell phone asynchronously and opens it for edit or add, or opens the
' missing-account form with the row's account key, depending on a system setting read on each
' edit.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.DTO.Table.CellPhoneMain
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Framework
Imports Unique.CAIRS.Common

Public Class FrmImportedRejectedCallsMenu
    Inherits CAIRSMenuTreeForm

#Region " Constants "
    ''' <summary>
    ''' These captions also serve as keys: DoViewGrouping compares the selected column name against
    ''' these exact strings, so changing one changes both the listed view and the match.
    ''' </summary>
    Public Const mc_ViewUnbilledCallsWithDefaultAccount As String = "Unbilled Calls with Default Account"
    Public Const mc_ViewBilledCallsWithDefaultAccount As String = "Billed Calls with Default Account"
#End Region

#Region " Public Constructors "
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' GetSettings is Shared because instance members cannot be used in the arguments to
        ' MyBase.New.
        MyBase.New(GetSettings, e)
        InitializeComponent()
    End Sub
#End Region

#Region " Public Functions "
    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim tmp As New CAIRSMenuListForm.MenuListHelper(New Actions.ActiveCalls)
        tmp.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ActiveCalls.LIST.MissingUnbilledCallRecordAccounts", -1, Nothing)
        tmp.BannerImage = My.Resources.Images.Missing_Extension_24
        tmp.Caption = "Imported Rejected Calls"
        tmp.ShowAllViews = True
        tmp.IncludeSimpleView = False
        ' The first view added here names the same list that InitForm loads when no view has been
        ' loaded yet.
        tmp.ViewList.Add(mc_ViewUnbilledCallsWithDefaultAccount)
        tmp.ViewList.Add(mc_ViewBilledCallsWithDefaultAccount)

        Return tmp
    End Function
#End Region

#Region " Protected Functions "
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case mc_ViewUnbilledCallsWithDefaultAccount
                Me.InitForm("VendorInvoice.LIST.ImportedCallRecordUnbilledByDefaultAccount")
                Return
            Case mc_ViewBilledCallsWithDefaultAccount
                Me.InitForm("VendorInvoice.LIST.ImportedCallRecordBilledByAccount")
                Return
            ' Any caption other than the two views above goes to the base grouping behaviour.
            Case Else
                MyBase.DoViewGrouping(columnName)
                Return
        End Select
    End Sub

    ''' <summary>
    ''' If m_lastViewLoaded is Nothing or empty, the unbilled list loads and its result is returned.
    ''' Otherwise the last view is replayed through DoViewGrouping and False is returned whatever
    ''' that load did.
    ''' </summary>
    Protected Overrides Function InitForm() As Boolean
        If String.IsNullOrEmpty(m_lastViewLoaded) Then
            Return Me.InitForm("VendorInvoice.LIST.ImportedCallRecordUnbilledByDefaultAccount")
        Else
            Me.DoViewGrouping(m_lastViewLoaded)
        End If
        Return False
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim tempExtension As String = ResolveExtension(row)

        ' ResolveExtension returns Nothing when none of its four columns exists, and an empty cell
        ' gives an empty string. Both cases stop here with a message.
        If String.IsNullOrEmpty(tempExtension) Then
            DisplayMessage.Show("Unable to resolve Extension, and cannot show Rejected Calls.")
            Return
        End If

        ' With enhanced customer codes on, the number is searched asynchronously. The result
        ' arrives in SelectCellPhoneByNumberComplete, so this method returns before any form
        ' opens.
        If UsingCustomerCodes Then
            Dim ms As New ModelState("CellPhone.SELECT.ByNumber")
            ' The number is stored under the TelephoneNumber field key, and the callback reads
            ' that same key back when no DTO is returned.
            ms.HashTable(Schema.CellPhoneMain.Fields.TelephoneNumber.ToString) = tempExtension
            WinController.TransferControlAsync(ms, AddressOf Me.SelectCellPhoneByNumberComplete, "Searching for related number.")
        Else
            ' Without customer codes, column names come from the unbilled-by-account schema
            ' through Fn, and the account key and raw extension are read from those cells.
            Dim tempSchema As New Schema.View.ImportedCallRecordUnbilledByAccount
            Dim columnNameExtension As String = tempSchema.Fn(Schema.View.ImportedCallRecordUnbilledByAccount.Fields.Extension)
            Dim columnNameAccount As String = tempSchema.Fn(Schema.View.ImportedCallRecordUnbilledByAccount.Fields.BACGUID)
            Dim tempAccountFK As Guid = GuidHelper.ObjectToGuid(row.Cells(columnNameAccount).Value)
            Dim tempExt As String = row.Cells(columnNameExtension).Value.ToString
            Dim frm As New FrmMissingUnbilledCallRecordAccountMain
            frm.ShowForm(tempExtension, tempAccountFK, tempExt, True)
        End If

    End Sub
#End Region

#Region " Private Properties "
    Private ReadOnly Property UsingCustomerCodes() As Boolean
        Get
            ' Read afresh on every access, defaulting to False when the setting is absent.
            Return SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property
#End Region

#Region " Private Functions "
    ''' <summary>
    ''' Columns are tried in a fixed order: enhanced unbilled wireless number, enhanced billed
    ''' wireless number, unbilled extension, billed extension. The first one present wins. For
    ''' example, a row with no WirelessNumber column but an unbilled-by-account Extension column
    ''' returns that cell's text from the third branch.
    ''' </summary>
    Private Function ResolveExtension(ByVal inputRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As String

        'When opened from the accounts form you end up with an extension column
        'When opened from content search you end up with cell phone or rep number column depending on other settings

        If inputRow.Cells.Exists(Schema.View.DynamicEnhancedUnbilledVendorRejectedBase.Fields.WirelessNumber.ToString) Then
            Dim tempDisplay As New Display.Keys.DynamicEnhancedUnbilledVendorRejectedCalls.DisplayList
            Return inputRow.Cells(Schema.View.DynamicEnhancedUnbilledVendorRejectedBase.Fields.WirelessNumber.ToString).Value.ToString
        ElseIf inputRow.Cells.Exists(Schema.View.DynamicEnhancedBilledVendorCallRejected.Fields.WirelessNumber.ToString) Then
            Dim tempDisplay As New Display.Keys.DynamicEnhancedBilledVendorCallRejected.DisplayList
            Return inputRow.Cells(Schema.View.DynamicEnhancedBilledVendorCallRejected.Fields.WirelessNumber.ToString).Value.ToString
        ElseIf inputRow.Cells.Exists(Schema.View.ImportedCallRecordUnbilledByAccount.Fields.Extension.ToString) Then
            Dim tempDisplay As New Display.Keys.ImportedCallRecordUnbilledByAccount.DisplayList
            Return inputRow.Cells(Schema.View.ImportedCallRecordUnbilledByAccount.Fields.Extension.ToString).Value.ToString
        ElseIf inputRow.Cells.Exists(Schema.View.ImportedCallRecordBilledByAccount.Fields.Extension.ToString) Then
            Dim tempDisplay As New Display.Keys.ImportedCallRecordBilledByAccount.DisplayList
            Return inputRow.Cells(Schema.View.ImportedCallRecordBilledByAccount.Fields.Extension.ToString).Value.ToString
        End If
        ' Nothing tells the caller that no recognised column was found.
        Return Nothing
    End Function

    Private Sub SelectCellPhoneByNumberComplete(ByVal sender As Object, ByVal e As ModelState)
        ' A failed search ends silently and no form opens.
        If e.Exception IsNot Nothing Then Return

        ' The search result is expected under the "DTOSingle" key and may be Nothing.
        Dim tempDTO As Unique.DTO.Table.CellPhoneMain.DTOBasic = CType(e.HashTable("DTOSingle"), Unique.DTO.Table.CellPhoneMain.DTOBasic)
        ' The form is created before the branch so the add and edit paths share it, with CallBack
        ' handed in as its callback.
        Dim frm As New FrmCellPhoneMain(AddressOf CallBack, 0L, Nothing)

        ' A missing DTO or an empty GUID both mean no phone record matched, so the add-new form
        ' opens instead. It is prefilled with the DTO's number, or the searched number when no DTO came back.
        If tempDTO Is Nothing OrElse tempDTO.GUID = Guid.Empty Then
            'Show add new dialog
            Dim tempNumber As String = If(tempDTO Is Nothing, CStr(e.HashTable(Schema.CellPhoneMain.Fields.TelephoneNumber.ToString)), tempDTO.TelephoneNumber)
            frm.ShowAddNewForm(tempNumber)
        Else
            'Initialize the form for edit
            frm.ShowForm(tempDTO.GUID)
        End If
    End Sub
#End Region

#Region " Shared Functions "
    ''' <summary>
    ''' Builds a security group rooted at vendor-invoice actions and adds the call record,
    ''' accounting entry and extension information action classes under those display labels.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim actionItem As New Actions.ActionSecurityGroup(New Actions.VendorInvoice)
        actionItem.AddActionClass(New Actions.CallRecord, "Call Record")
        actionItem.AddActionClass(New Actions.BilledAssignmentAccount, "Accounting Entries")
        actionItem.AddActionClass(New Actions.ConfiguredItemByAccount, "Extension Information")
        Return actionItem
    End Function

    ''' <summary>
    ''' Returns a plain CAIRSMenuActionHelper with nothing added to it.
    ''' </summary>
    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        Return New CAIRSMenuActionHelper
    End Function

    ''' <summary>
    ''' Returning False leaves out the basic view, just as GetSettings sets IncludeSimpleView to
    ''' False.
    ''' </summary>
    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

End Class
