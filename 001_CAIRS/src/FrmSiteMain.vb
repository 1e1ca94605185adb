' Edit form for a site whose site level is held by the form rather than typed by the user. The
' level comes from LevelNumber when a caller has set it, otherwise from the loaded record's
' Site_Level field. It is written back into that field when default values are set, and the grid
' cell for it is locked. The toolbar adds a General button, history and file-attachment groups,
' and hides Delete when the site delete action is not allowed.
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common

Public Class FrmSiteMain
    Inherits FrmGenericEditMain
    Public Sub New(p_callBack As FrmGenericEditMain.Callback, Optional p_deleteDelegate As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Actions.Site, Settings(p_deleteDelegate), p_deleteDelegate)
        InitializeComponent()
    End Sub
#Region "CustomKeys"
    Public Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
    End Class
#End Region

    ''' <summary>
    ''' Stays null until a caller sets LevelNumber or details load; once it has a value, later loads
    ''' do not overwrite it.
    ''' </summary>
    Private m_levelNumber As Nullable(Of Byte)

    Public Property LevelNumber As Nullable(Of Byte)
        Get
            Return m_levelNumber
        End Get
        Set(value As Nullable(Of Byte))
            m_levelNumber = value
        End Set
    End Property

    Private Shared Function Settings(p_deleteDelegate As FrmGenericEditDetails.DeleteRecordDelegate) As ToolHelper
        Dim tools As ToolHelper = New ToolHelper("Site", 0)
        tools.HideDefaultSaveAndNewAction = True
        If Not Frm_SettingsTabSites.IsSiteActionAllowed(Actions.Site.DELETE) Then
            tools.HideDefaultDeleteAction = True
        End If
        tools.BeginNewGroup()
        tools.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(tools)
        tools.FinishNewGroup("Show", "Show", False)

        AddFileAttachmentsGroup(tools, New Actions.Site)

        Return tools
    End Function

    Protected Overrides Sub AfterDetailsLoaded(sender As Object, e As FrmGenericEditDetails.AfterDetailsLoadedEventArgs)
        If Not LevelNumber.HasValue Then
            ' CByte throws if the field is empty (DBNull), non-numeric or outside 0 to 255.
            LevelNumber = CByte(m_frmDetails.CurrentFieldValue(Schema.Site.Fields.Site_Level.ToString()))
        End If
    End Sub
    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        MyBase.ShowForm_SetOtherDefaultFieldValues()
        ' Runs after the base defaults, so the held level replaces whatever the base assigned to
        ' Site_Level.
        m_frmDetails.CurrentFieldValue(Schema.Site.Fields.Site_Level.ToString()) = LevelNumber
    End Sub

    Protected Overrides Sub GridOverrideCellEditModeOnDetailsForm(columnName As String, ByRef cellEditMode As Infragistics.Win.UltraWinGrid.Activation)
        If columnName = Schema.Site.Fields.Site_Level.ToString Then
            cellEditMode = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        End If
    End Sub

    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)
        Dim actionKey As String

        Try

            actionKey = e.Tool.Key
            Select Case actionKey
                Case CustomKeys.ViewDetails
                    ' Exceptions from the ribbon handler or from the base class are caught below
                    ' and shown in an error form instead of propagating.
                    ShowDetailsFromRibbon()
                Case Else
                    MyBase.ManageCustomActions(sender, e)
            End Select

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

End Class
