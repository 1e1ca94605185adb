''' <summary>
''' A menu form that lists actions to run (utilities, repairs, metadata tasks): each with its image,
''' name and description, listed on the form and in the menu's action group. Running one sends its
''' action key through the client facade (after the form added what it needs to the model) and
''' shows the result: the rows it returned in a list window, else that it completed.
''' </summary>
Public Class CAIRSActionBaseMenu
    Inherits CAIRSMenuForm

    ''' <summary>One action of the list.</summary>
    Public Class ActionHelper
        Public Sub New(ByVal p_actionItem As CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem, ByVal p_image As Image, ByVal p_name As String, ByVal p_description As String, Optional ByVal p_optionControl As Control = Nothing)
            ActionItem = p_actionItem
            Image = p_image
            Name = p_name
            Description = p_description
            OptionControl = p_optionControl
        End Sub

        Public ReadOnly Property ActionItem As CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem
        Public ReadOnly Property Image As Image
        Public ReadOnly Property Name As String
        Public ReadOnly Property Description As String
        ''' <summary>A control the form reads an option of the action from (e.g. a date).</summary>
        Public ReadOnly Property OptionControl As Control
    End Class

    ''' <summary>The actions, set by the form after InitializeComponent.</summary>
    Protected m_actions As New List(Of ActionHelper)
    Private WithEvents lvActions As ListView
    ''' <summary>
    ''' The panel the action list fills; a form may add an option of its actions to it (e.g. a check
    ''' box in a corner), which then shows above the list.
    ''' </summary>
    Protected WithEvents SubMenuPanel As Panel
    Private ReadOnly m_images As New ImageList With {.ImageSize = New Size(24, 24), .ColorDepth = ColorDepth.Depth32Bit}

    Public Sub New()
        Me.New(Nothing)
    End Sub

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        lvActions = New ListView With {.Name = "lvActions", .Dock = DockStyle.Fill, .View = View.Tile, .TileSize = New Size(420, 48), .LargeImageList = m_images, .MultiSelect = False}
        SubMenuPanel = New Panel With {.Name = "SubMenuPanel", .Dock = DockStyle.Fill}
        SubMenuPanel.Controls.Add(lvActions)
        Me.Controls.Add(SubMenuPanel)
    End Sub

    Public ReadOnly Property ActionHelperList As List(Of ActionHelper)
        Get
            Return m_actions
        End Get
    End Property

    ''' <summary>Lists the actions the user may run on the form.</summary>
    Public Overrides Sub LoadData()
        lvActions.BeginUpdate()
        Try
            lvActions.Items.Clear()
            m_images.Images.Clear()
            For Each helper As ActionHelper In m_actions
                If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(helper.ActionItem.Key) Then Continue For
                If helper.Image IsNot Nothing Then m_images.Images.Add(helper.ActionItem.Key, helper.Image)
                Dim item As New ListViewItem(New String() {helper.Name, helper.Description}) With {.Tag = helper, .ImageKey = helper.ActionItem.Key, .ToolTipText = helper.Description}
                lvActions.Items.Add(item)
            Next
        Finally
            lvActions.EndUpdate()
        End Try
        MyBase.LoadData()
    End Sub

    Public Overrides Sub SetDefaultActions()
        For Each helper As ActionHelper In m_actions
            SetAction(helper.ActionItem.Key, True, m_images.Images.IndexOfKey(helper.ActionItem.Key), helper.Name)
        Next
    End Sub

    Public Overrides Function GetImageListForActionItems() As ImageList
        Return m_images
    End Function

    Public Overrides Sub DoAction(ByVal actionKey As String)
        DoAction_ManageCustomActionKey(actionKey)
    End Sub

    ''' <summary>Runs an action of the list (forms handle their own keys first).</summary>
    Protected Overridable Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Dim helper As ActionHelper = m_actions.FirstOrDefault(Function(h) h.ActionItem.Key = actionKey)
        Dim caption As String = If(helper Is Nothing, actionKey, helper.Name)
        If DisplayMessage.Show("Run " & caption & "?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        Dim modelAction As New Unique.Utilities.ModelState(actionKey)
        If Not DoAction_ManageCustomActionKey_AddCustomModelKeys(modelAction) Then Exit Sub
        If WinController.TransferControl(modelAction, Me, True) Then DoAction_ManageCustomActionKey_ActionSuccessful(modelAction)
    End Sub

    ''' <summary>Adds what the action needs to its model; False cancels it. The base actions need nothing.</summary>
    Protected Overridable Function DoAction_ManageCustomActionKey_AddCustomModelKeys(ByVal modelAction As Unique.Utilities.ModelState) As Boolean
        Return True
    End Function

    ''' <summary>Shows the result of an action: the rows it returned, else that it completed.</summary>
    Protected Overridable Sub DoAction_ManageCustomActionKey_ActionSuccessful(ByVal modelAction As Unique.Utilities.ModelState)
        Dim ds As DataSet = TryCast(modelAction.HashTable("DataSet"), DataSet)
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            Dim frm As FrmGenericListMain = DoAction__ActionSuccessful_ShowDatasetResults_CreateListForm(modelAction)
            If frm IsNot Nothing Then
                frm.ShowForm(ds)
                Exit Sub
            End If
        End If
        DisplayMessage.ShowMessage("Process completed successfully.", MsgBoxStyle.Information, Nothing)
    End Sub

    ''' <summary>
    ''' End handler for an action run as an async command: it detaches itself, then shows the
    ''' command's error, or its result as DoAction_ManageCustomActionKey_ActionSuccessful does.
    ''' </summary>
    Protected Sub DoAction_ActionFinished(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs)
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf DoAction_ActionFinished
        Dim modelAction As Unique.Utilities.ModelState = e.TransferCommand.ModelState
        If modelAction.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, modelAction.Exception)
        Else
            DoAction_ManageCustomActionKey_ActionSuccessful(modelAction)
        End If
    End Sub

    ''' <summary>The window that lists the rows an action returned.</summary>
    Protected Overridable Function DoAction__ActionSuccessful_ShowDatasetResults_CreateListForm(ByVal modelAction As Unique.Utilities.ModelState) As FrmGenericListMain
        Dim helper As ActionHelper = m_actions.FirstOrDefault(Function(h) h.ActionItem.Key = modelAction.ActionKey)
        Return FrmGenericListMain.NewReportView(If(helper Is Nothing, modelAction.ActionKey, helper.Name))
    End Function

    Private Sub SubMenuPanel_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles SubMenuPanel.ControlAdded
        If e.Control IsNot lvActions Then e.Control.BringToFront()
    End Sub

    Private Sub lvActions_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles lvActions.ItemActivate
        If lvActions.SelectedItems.Count = 0 Then Exit Sub
        Dim helper As ActionHelper = DirectCast(lvActions.SelectedItems(0).Tag, ActionHelper)
        PerformAction(helper.ActionItem.Key)
    End Sub

End Class
