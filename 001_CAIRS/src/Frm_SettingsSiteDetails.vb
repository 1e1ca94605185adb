' Edits one site record. Each constructor picks a model state: a new insert model, or one loaded
' for an existing site. InitForm passes that state to the window controller and the site control,
' and for a child site it writes the parent and level into the new row. Toolbar clicks either
' save, as an insert or an update depending on whether a site GUID was given, or delete. Both
' paths run the optional close callback before closing.
Imports Unique.CAIRS.Common
Imports Unique.Utilities

Public Class Frm_SettingsSiteDetails
#Region "Properties"
    Dim m_currentProfileGuid As Guid
    Dim m_siteGUID As Guid
    Dim m_parentGUID As Guid
    ''' <summary>
    ''' Stored one level deeper than the level passed in by the caller.
    ''' </summary>
    Dim m_levelNumber As Integer
    Dim m_CloseCallBack As CloseCallback
    Dim m_modState As ModelState
    Dim m_modUserProfileAssoc As ModelState
#End Region

#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' An empty site GUID makes SaveData choose the insert command.
        m_siteGUID = Guid.Empty
        m_modState = New ModelState("Site.INSERT.BEGIN")

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Public Sub New(ByVal p_CloseCallBack As CloseCallback, ByVal p_siteGUID As Guid)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' A non-empty GUID here makes SaveData choose the update command.
        m_siteGUID = p_siteGUID
        m_CloseCallBack = p_CloseCallBack
        m_modState = ModelBuilder.User.BuildModelByAnyGUID("Site.SELECT", p_siteGUID)

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Public Sub New(ByVal p_CloseCallBack As CloseCallback, ByVal p_parentGUID As Guid, ByVal p_levelNumber As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_parentGUID = p_parentGUID
        ' For example, a parent at level 2 gives the new site level 3.
        m_levelNumber = p_levelNumber + 1
        m_CloseCallBack = p_CloseCallBack
        m_modState = New ModelState("Site.INSERT.BEGIN")

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Public Sub New(ByVal p_CloseCallBack As CloseCallback)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_siteGUID = Guid.Empty
        m_CloseCallBack = p_CloseCallBack
        m_modState = New ModelState("Site.INSERT.BEGIN")

        ' Add any initialization after the InitializeComponent() call.
        InitForm()

    End Sub
#End Region

#Region "Methods"
    Private Sub InitForm()
        GetSiteDisplay()
    End Sub

    Private Sub GetSiteDisplay()
        Try
            WinController.TransferControl(m_modState)
            amcSite.Initialize(m_modState)

            ' Only the parent constructor sets m_parentGUID, so the other constructors leave it at
            ' Guid.Empty and skip this block.
            If Not m_parentGUID = Guid.Empty Then
                Dim site As Schema.Site
                Dim ds As DataSet
                Dim dt As DataTable
                site = New Schema.Site
                ' This needs a DataSet stored under the "DataSet" key with a row in its first
                ' table. Any failure is caught below and shown in the error form.
                ds = CType(m_modState.HashTable("DataSet"), DataSet)
                dt = ds.Tables(0)
                dt.Rows(0)(site.Fn(Schema.Site.Fields.ParentGUID)) = m_parentGUID
                dt.Rows(0)(site.Fn(Schema.Site.Fields.Site_Level)) = m_levelNumber
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Frm_SettingsSiteDetails_Fill_Panel.Focus()
        Select Case e.Tool.Key
            Case "Site.INSERT"
                SaveData()
            Case "Delete"
                DeleteSite()
            ' Tool keys other than save and delete do nothing.
            Case Else
        End Select
    End Sub

    Private Sub SaveData()
        If m_siteGUID = Guid.Empty Then
            amcSite.Save("Site.INSERT", True, True)
        Else
            amcSite.Save("Site.UPDATE", True, True)
        End If
        CallBack()
    End Sub

    Private Sub DeleteSite()
        ' The callback and close run only when the delete helper returns True, so otherwise the
        ' form stays open.
        If SiteHelper.UserDeleteSite(m_siteGUID, Me) Then
            CallBack()
        End If
    End Sub

    Private Sub CallBack()
        ' Only the first constructor sets no callback, so the form then just closes.
        If Not m_CloseCallBack Is Nothing Then
            m_CloseCallBack.Invoke()
        End If
        Me.Close()
    End Sub
#End Region

#Region "Delegates"
    ' Events passed down to the observer
    Delegate Sub CloseCallback()
#End Region
End Class
