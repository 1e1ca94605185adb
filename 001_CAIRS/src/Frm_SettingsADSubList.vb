' Lists Active Directory users and lets the operator turn one into a new subscriber. On load, a
' login dialog collects the domain, admin name and password. These are kept in Shared fields, so
' later instances reopen the dialog with the last values, and they feed the "ADUser.LIST" model
' state that fills the grid. A search reloads the grid with the last filter stored by the
' filter-changed handler. Double-clicking a row looks the user name up as a subscriber and opens
' the add-subscriber form, prefilled from the row, only if none is found.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid

Public Class Frm_SettingsADSubList


    Private m_modState As ModelState
    ''' <summary>
    ''' Passed on to each FrmSubscriberMain opened from this list.
    ''' </summary>
    Private m_CloseCallback As FrmGenericEditMain.Callback

    Public Shared m_domainName As String
    Public Shared m_adminName As String
    Public Shared m_adminPassword As String


    Private Const ADD_USER_IMAGE_INDEX As Integer = 0
    Private Const ADDAD_USER_IMAGE_INDEX As Integer = 3
    Private Const DELETE_USER_IMAGE_INDEX As Integer = 1
    Private Const SELECT_USER_IMAGE_INDEX As Integer = 2
    Public Shared m_nameFilter As String = ""  ' Keep this variable to remember what filter was last typed in

    Private Sub ADUserList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdADSubList.DoubleClick
        AddNewSub()
    End Sub

    Private Sub AddNewSub()
        ' Guid.Empty means no subscriber was found. It also stays Empty if the lookup throws, so
        ' such a row is handled like an unknown user.
        Dim p_userGuid As Guid = Guid.Empty
        ' Don't allow try to select user when more then one row is selected
        If grdADSubList.UltraGrid.Selected.Rows.Count = 1 Then
            Dim strUserName_Form As String
            ' Runs only with exactly one selected row; with zero rows or several, the double-click
            ' does nothing.
            Dim drv As UltraGridRow = grdADSubList.UltraGrid.Selected.Rows(0)


            strUserName_Form = drv.Cells("UserName").Value.ToString()

            ' After TransferControl, the lookup result comes back in the same hash table under
            ' "GUID".
            m_modState = New ModelState("Subscribers.SELECT.ByUserName")
            m_modState.HashTable("SubscriberName") = strUserName_Form
            Try

                WinController.TransferControl(m_modState)
                p_userGuid = GuidHelper.ObjectToGuid(m_modState.HashTable("GUID"))
            Catch ex As Exception

            End Try
            If p_userGuid = Guid.Empty Then ' Checks to see if the user does not exist
                Dim str_firstNameAD As String = drv.Cells("FirstName").Value.ToString()
                Dim str_lastNameAD As String = drv.Cells("LastName").Value.ToString()
                Dim str_emailAD As String = drv.Cells("EMail").Value.ToString()
                Dim str_ouAD As String = drv.Cells("Organizational_Unit").Value.ToString()


                ' Opened with display option 0 and no delete function; the AD user name, first and
                ' last names, email and organizational unit fill the new subscriber form.
                Dim _frmSub As New FrmSubscriberMain(m_CloseCallback, 0L, Nothing)

                If Not _frmSub.ShowAddNewForm(strUserName_Form, str_firstNameAD, str_lastNameAD, str_emailAD, str_ouAD) Then
                    DisplayMessage.ShowMessage("Failed to show the add subscriber form.", MsgBoxStyle.OkOnly, Nothing)
                    Return
                End If


            Else
                DisplayMessage.ShowMessage("A subscriber with this user name already exists.", MsgBoxStyle.OkOnly, Nothing)
            End If
        End If

    End Sub

    Private Sub Frm_SettingsADSubList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        InitForm()

    End Sub
    Public Sub New(ByVal p_CloseCallBack As FrmGenericEditMain.Callback)

        Me.InitializeComponent()

        m_CloseCallback = p_CloseCallBack

    End Sub

    Private Sub InitForm()

        ' Any result other than OK from the login dialog closes this form without querying.
        If ShowLoginDialog() = System.Windows.Forms.DialogResult.OK Then

            m_modState = New ModelState("ADUser.LIST")
            m_modState.HashTable("DomainName") = m_domainName
            m_modState.HashTable("AdminUser") = m_adminName
            m_modState.HashTable("AdminPassword") = m_adminPassword
            ' The first load ignores any remembered m_nameFilter and lists users with no filter.
            m_modState.HashTable("NameFilter") = ""

            Try

                Me.grdADSubList.InitControl(m_modState, False, True, True)
                Me.GridSearchControl1.InitControl(Me.grdADSubList, "", True, False)

            Catch ex As Exception
                ' Retry re-runs InitForm, which shows the login dialog again so the credentials
                ' can be corrected; Cancel closes the form.
                If DisplayMessage.Show("Active Directory Login Failed." & vbCrLf & vbCrLf & ex.Message, My.Resources.Messages.ErrorMessageTitle, MessageBoxButtons.RetryCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Retry Then
                    InitForm()
                Else
                    Me.Close()
                End If
            End Try
        Else
            Me.Close()
        End If

    End Sub

    Private Sub ReLoadForm()

        m_modState = New ModelState("ADUser.LIST")
        m_modState.HashTable("DomainName") = m_domainName
        m_modState.HashTable("AdminUser") = m_adminName
        m_modState.HashTable("AdminPassword") = m_adminPassword
        ' Unlike InitForm, the reload reuses the stored credentials without asking and applies the
        ' remembered filter.
        m_modState.HashTable("NameFilter") = m_nameFilter

        Try

            Me.grdADSubList.InitControl(m_modState, False, True, True)
            Me.GridSearchControl1.InitControl(Me.grdADSubList, "", True, False)

        Catch ex As Exception
            If DisplayMessage.Show("Active Directory Search Failed." & vbCrLf & vbCrLf & ex.Message, My.Resources.Messages.ErrorMessageTitle, MessageBoxButtons.RetryCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Retry Then
                ' Retry clears the filter before reloading; declining leaves the form open.
                m_nameFilter = ""
                ReLoadForm()
            End If
        End Try

    End Sub

    Private Function ShowLoginDialog() As System.Windows.Forms.DialogResult

        ' The dialog is prefilled from the Shared fields and is disposed by Using on every return
        ' path.
        Using _frm As New Frm_ADLogin(m_domainName, m_adminName, m_adminPassword)
        _frm.ShowDialog()
        If _frm.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Return System.Windows.Forms.DialogResult.Cancel
        Else
            ' Values are stored even when blank, so the next dialog reopens with whatever was
            ' typed.
            m_domainName = _frm.Domain
            m_adminName = _frm.UserName
            m_adminPassword = _frm.Password

            ' The domain is not checked; a blank user name or a blank password counts as Cancel,
            ' which makes InitForm close the form.
            If m_adminName = "" Or m_adminPassword = "" Then
                DisplayMessage.ShowMessage("Please enter both a user name and a password", MsgBoxStyle.OkOnly, Nothing)
                Return System.Windows.Forms.DialogResult.Cancel
            Else
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        End Using

    End Function
    ''' <summary>
    ''' Only remembers the text; the grid is reloaded on the search click.
    ''' </summary>
    Private Sub AdSearchControl1_filterChanged(ByVal newFilter As String)
        m_nameFilter = newFilter

    End Sub

    ''' <summary>
    ''' Reloads the grid with the stored filter and credentials.
    ''' </summary>
    Private Sub AdSearchControl1_srchClick()

        ReLoadForm()
    End Sub
End Class
