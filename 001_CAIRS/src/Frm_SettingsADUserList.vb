Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Lists Active Directory users after a login prompt (the users menu's "add user from Active
''' Directory"). Double-clicking a row opens a new user filled from that directory entry. The
''' domain, account and filter entered are the ones the subscriber directory list
''' (Frm_SettingsADSubList) keeps, so either list offers them the next time.
''' </summary>
Public Class Frm_SettingsADUserList
    Inherits System.Windows.Forms.Form

    Private ReadOnly GridSearchControl1 As New GridSearchControl With {.Name = "GridSearchControl1", .Dock = DockStyle.Top, .BannerLabelText = "Active Directory List", .InitialSearchText = "Search"}
    Private WithEvents grdADUserList As New GridControl With {.Name = "grdADUserList", .Dock = DockStyle.Fill, .AllowUpdate = Infragistics.Win.DefaultableBoolean.False, .SelectTypeReadOnlyRow = SelectType.Single}
    Private m_modState As ModelState
    Private ReadOnly m_CloseCallback As FrmGenericEditMain.Callback

    Public Sub New(ByVal p_CloseCallBack As FrmGenericEditMain.Callback)
        MyBase.New()
        Me.Text = "Active Directory List"
        Me.ClientSize = New Size(676, 526)
        Me.Controls.Add(grdADUserList)
        Me.Controls.Add(GridSearchControl1)
        m_CloseCallback = p_CloseCallBack
    End Sub

    Private Sub Frm_SettingsADUserList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    ''' <summary>
    ''' A cancelled login, or a blank user name or password, closes the form; a failed load offers
    ''' to log in again.
    ''' </summary>
    Private Sub InitForm()
        If ShowLoginDialog() <> DialogResult.OK Then
            Me.Close()
            Exit Sub
        End If

        m_modState = New ModelState("ADUser.LIST")
        m_modState.HashTable("DomainName") = Frm_SettingsADSubList.m_domainName
        m_modState.HashTable("AdminUser") = Frm_SettingsADSubList.m_adminName
        m_modState.HashTable("AdminPassword") = Frm_SettingsADSubList.m_adminPassword
        m_modState.HashTable("NameFilter") = ""
        Try
            grdADUserList.InitControl(m_modState, False, True, True)
            GridSearchControl1.InitControl(grdADUserList, "", True, False)
        Catch ex As Exception
            If DisplayMessage.Show("Active Directory Login Failed." & vbCrLf & vbCrLf & ex.Message, "Active Directory", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = DialogResult.Retry Then
                InitForm()
            Else
                Me.Close()
            End If
        End Try
    End Sub

    Private Function ShowLoginDialog() As DialogResult
        Using frm As New Frm_ADLogin(Frm_SettingsADSubList.m_domainName, Frm_SettingsADSubList.m_adminName, Frm_SettingsADSubList.m_adminPassword)
            If frm.ShowDialog(Me) = DialogResult.Cancel Then Return DialogResult.Cancel
            Frm_SettingsADSubList.m_domainName = frm.Domain
            Frm_SettingsADSubList.m_adminName = frm.UserName
            Frm_SettingsADSubList.m_adminPassword = frm.Password
        End Using
        If String.IsNullOrEmpty(Frm_SettingsADSubList.m_adminName) OrElse String.IsNullOrEmpty(Frm_SettingsADSubList.m_adminPassword) Then
            DisplayMessage.ShowMessage("Please enter both a user name and a password", MsgBoxStyle.OkOnly, Nothing)
            Return DialogResult.Cancel
        End If
        Return DialogResult.OK
    End Function

    Private Sub grdADUserList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdADUserList.DoubleClick
        AddNewUser()
    End Sub

    ''' <summary>Opens a new user filled from the selected directory entry (one row selected only).</summary>
    Private Sub AddNewUser()
        If grdADUserList.UltraGrid.Selected.Rows.Count <> 1 Then Exit Sub
        Dim row As UltraGridRow = grdADUserList.UltraGrid.Selected.Rows(0)
        Dim frmUser As New FrmUserMain(m_CloseCallback, 0L, Nothing)
        If Not frmUser.ShowAddNewForm(CellText(row, "UserName"), CellText(row, "FirstName"), CellText(row, "LastName"), CellText(row, "EMail")) Then
            DisplayMessage.ShowMessage("Failed to show the add user form.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    Private Shared Function CellText(ByVal row As UltraGridRow, ByVal columnKey As String) As String
        If Not row.Band.Columns.Exists(columnKey) Then Return String.Empty
        Return StringManip.ObjectToCStr(row.Cells(columnKey).Value)
    End Function

End Class
