' A menu form whose only behaviour is a launch button that starts an external program. The
' program's path comes from the MoraleMinder_System_Path system setting. The menu overrides are
' stubs that supply no actions, views, grid or image list.
Imports Microsoft.SqlServer.MessageBox
Public Class FrmMoraleMinder
    Inherits CAIRSMenuForm

    Private m_currentUrl As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        InitializeComponent()

    End Sub

    Public Sub InitForm()
        SetDefaultActions()
    End Sub

    Public Overrides Sub SetDefaultActions()

    End Sub

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        Return False
    End Function

    Public Overrides Sub DoAction(ByVal actionKey As String)

    End Sub

    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
        Return Nothing
    End Function

    Private Sub btnLaunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLaunch.Click
        Try
            Dim sPath As String = GetMoraleMinderPath()
            If sPath <> "" Then
                ' Starts the program in a normal focused window without waiting for it, so the
                ' click returns at once; an empty setting launches nothing.
                Shell(sPath, AppWinStyle.NormalFocus, False, -1)
            End If
        Catch ex As Exception
            ' Any failure, whether reading the setting or starting the program, is shown in an
            ' error dialog instead of propagating out of the click handler.
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub


    Private Function GetMoraleMinderPath() As String
        Dim sPath As String = Unique.Framework.SystemSetting.LoadStandard.GetString("MoraleMinder_System_Path")
        Return sPath
    End Function


End Class
