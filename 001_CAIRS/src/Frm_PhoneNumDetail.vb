' Dialog for picking a phone number for a subscriber, driven by cascading combo boxes. The first
' constructor stores the site, the duplicate-check delegate and the close callback, and Load then
' fills the building list. Choosing a building loads its terminals. Choosing a number asks the
' owner's delegate whether the subscriber already has it. Button1 returns the chosen number
' through the callback. The second constructor shows an existing number with every selector and
' Button1 disabled.
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox

Public Class Frm_PhoneNumDetail

    ''' <summary>
    ''' Reused for every controller request: each query builds a new ModelState, and the result
    ''' comes back in its HashTable under "DataSet".
    ''' </summary>
    Private m_ModelState As ModelState
    Public Delegate Sub CallBack(ByVal p_guid As Guid, ByVal p_num As String)
    Public Delegate Function hasNumAlready(ByVal p_guid As Guid) As Boolean
    Private m_hasNumAlready As hasNumAlready
    Private m_closeCallBack As CallBack
    Private m_SubscriberGUID As Guid
    Private m_MainSiteGUID As Guid
    ''' <summary>
    ''' Editing mode: the caller supplies the site to list buildings from, plus the two delegates
    ''' this form calls when checking and confirming a number.
    ''' </summary>
    Public Sub New(ByVal p_sGUID As Guid, ByVal p_mGUID As Guid, ByVal p_callBack As CallBack, ByVal p_hasNum As hasNumAlready)
        InitializeComponent()
        Me.m_SubscriberGUID = p_sGUID
        Me.m_MainSiteGUID = p_mGUID
        Me.m_hasNumAlready = p_hasNum
        Me.m_closeCallBack = p_callBack
    End Sub
    ''' <summary>
    ''' Display mode: leaving the site GUID empty makes Load skip the building query, so the
    ''' selectors stay empty apart from the number text set here.
    ''' </summary>
    Public Sub New(ByVal p_dirExtGuid As Guid, ByVal p_dirNumber As String)
        InitializeComponent()
        Me.m_MainSiteGUID = Guid.Empty
        getTermNBuildName(p_dirExtGuid)
        Me.phoneNumComboEditor.Text = p_dirNumber
        fillSubscriberListBox(p_dirExtGuid)
        Me.subscriberListBox.SelectedIndex = -1
        Me.bldgComboEditor.Enabled = False
        Me.TerminalComboEditor.Enabled = False
        Me.phoneNumComboEditor.Enabled = False
        Me.Button1.Enabled = False
    End Sub
    Private Sub getTermNBuildName(ByVal p_dirExtGuid As Guid)

    End Sub
    Private Sub Frm_PhoneNumDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the editing constructor sets a non-empty site, so buildings load only in that mode.
        If m_MainSiteGUID <> Guid.Empty Then
            Dim myDir As New Unique.CAIRS.Common.Schema.Building
            Dim myDataset As DataSet
            Dim myTable As DataTable

            bldgComboEditor.Items.Clear()
            m_ModelState = New ModelState("Building.LIST.BySite")
            m_ModelState.HashTable.Add("Site_GUID", m_MainSiteGUID)

            Try
                ' A false result from the controller, or an exception shown to the user, leaves
                ' the building list empty and skips binding.
                If Not WinController.TransferControl(m_ModelState) Then Return
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
                Return
            End Try
            myDataset = CType(m_ModelState.HashTable("DataSet"), DataSet)
            myTable = myDataset.Tables(0)

            bldgComboEditor.DataSource = myTable
            ' Binds the building GUID column as the value and the name column as the text, so
            ' ValueChanged can read a GUID from DataValue.
            bldgComboEditor.ValueMember = myDir.Fn(Unique.CAIRS.Common.Schema.Building.Fields.GUID, False)
            bldgComboEditor.DisplayMember = myDir.Fn(Unique.CAIRS.Common.Schema.Building.Fields.Building_Name, False)
        End If


    End Sub

    Private Sub bldgComboEditor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bldgComboEditor.ValueChanged
        ' Any building change clears the terminal, number and subscriber lists and disables
        ' Button1, so no stale downstream choice can be confirmed.
        TerminalComboEditor.Items.Clear()
        phoneNumComboEditor.Items.Clear()
        subscriberListBox.DataSource = Nothing
        subscriberListBox.Items.Clear()
        Me.Button1.Enabled = False

        If bldgComboEditor.SelectedIndex > -1 Then


            TerminalComboEditor.Text = "Select a Terminal"

            Dim term As New Unique.CAIRS.Common.Schema.Terminal
            Dim myDataset As DataSet
            Dim myTable As DataTable

            ' DataValue holds the building's GUID column from the bound table; it is converted to
            ' a string and parsed back into a Guid for the query.
            Dim buildingGz = New Guid(bldgComboEditor.SelectedItem.DataValue.ToString)
            TerminalComboEditor.Items.Clear()
            m_ModelState = New ModelState("Terminal.LIST.ByBuilding")
            m_ModelState.HashTable.Add("Building_GUID", buildingGz)

            Try
                If Not WinController.TransferControl(m_ModelState) Then Return
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
                Return
            End Try
            myDataset = CType(m_ModelState.HashTable("DataSet"), DataSet)
            myTable = myDataset.Tables(0)

            TerminalComboEditor.DataSource = myTable
            TerminalComboEditor.ValueMember = term.Fn(Unique.CAIRS.Common.Schema.Terminal.Fields.t_GUID, False)
            TerminalComboEditor.DisplayMember = term.Fn(Unique.CAIRS.Common.Schema.Terminal.Fields.t_display_name, False)
        Else
            ' With no building selected, the terminal prompt text is blanked instead of set to
            ' "Select a Terminal".
            TerminalComboEditor.Text = ""
        End If


    End Sub



    Private Sub TerminalComboEditor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TerminalComboEditor.ValueChanged

    End Sub
    Private Function checkNum(ByVal p_num As Guid) As Boolean

        Return m_hasNumAlready(p_num)
    End Function
    Private Sub closeCallBack(ByVal p_guid As Guid, ByVal p_num As String)
        m_closeCallBack(p_guid, p_num)
    End Sub
    Private Sub fillSubscriberListBox(ByVal p_num As Guid)


    End Sub

    Private Sub phoneNumComboEditor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phoneNumComboEditor.ValueChanged
        subscriberListBox.DataSource = Nothing
        subscriberListBox.Items.Clear()
        If phoneNumComboEditor.SelectedIndex > -1 Then
            Dim numGZ As Guid
            numGZ = New Guid(phoneNumComboEditor.SelectedItem.DataValue.ToString)
            ' A True result shows a message and keeps Button1 disabled, so a number the subscriber
            ' already holds cannot be returned.
            If checkNum(numGZ) Then 'false mean not in db

                DisplayMessage.ShowMessage("The subscriber has the number already.", MsgBoxStyle.OkOnly, Nothing)
                Me.Button1.Enabled = False
            Else
                fillSubscriberListBox(numGZ)
                Me.Button1.Enabled = True
            End If

        Else
            ' Clearing the number selection also disables confirmation.
            Me.Button1.Enabled = False
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Button1 is enabled only after a number is selected, so SelectedItem is expected to be
        ' set here; the callback receives that GUID plus the displayed text.
        Dim numGuid As Guid = New Guid(phoneNumComboEditor.SelectedItem.DataValue.ToString)
        Dim numString As String = phoneNumComboEditor.Text
        closeCallBack(numGuid, numString)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without invoking the callback, so the caller receives nothing.
        Me.Close()
    End Sub
End Class
