' Menu form with no actions, views, grid or action images. The constructor builds the controls and
' then calls InitForm, which only runs SetDefaultActions, an empty override.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.Meta


Public Class Frm_Services


    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        Me.InitializeComponent()
        InitForm()
    End Sub

    Public Sub InitForm()
        SetDefaultActions()
    End Sub

    Public Overrides Sub SetDefaultActions()

    End Sub

    ''' <summary>
    ''' Returns False for either value of testOnly.
    ''' </summary>
    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        Return False
    End Function

    Public Overrides Sub DoAction(ByVal actionKey As String)

    End Sub

    ''' <summary>
    ''' Callers get Nothing for both the grid and the action image list.
    ''' </summary>
    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
        Return Nothing
    End Function

    Private Sub GridSearchControl1_Load(sender As Object, e As EventArgs) Handles GridSearchControl1.Load

    End Sub
End Class
