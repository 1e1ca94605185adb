' A search bar that passes user actions to its host: every change to the name filter box raises
' filterChanged with the box's text, and clicking the search picture raises srchClick. Loading
' sets the search icon, then styles both labels with Office 2007 button text color and standard
' fonts.
Imports Unique.CAIRS.Common

Public Class ADSearchControl

#Region "Events"
    Event srchClick()
    Event filterChanged(newFilter As String)

    Private Sub ADSearchControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        picSearch.Image = My.Resources.Images.Symbol_Search_16
        Dim colorTable As Infragistics.Win.Office2007ColorTable = Infragistics.Win.Office2007ColorTable.Colors
        lblSearch.Appearance.ForeColor = colorTable.ButtonForeColor
        lblSearch.Font = Displays.ApplyStandardFont(11, FontStyle.Bold)
        ulblNameFilter.Appearance.ForeColor = colorTable.ButtonForeColor
        ulblNameFilter.Font = Displays.ApplyStandardFont(9.75, FontStyle.Regular)
    End Sub

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This fires on each edit, so the host sees every intermediate text, including an empty string
    ''' when the box is cleared.
    ''' </summary>
    Private Sub ultxtNameFilter_ValueChanged(sender As System.Object, e As EventArgs) Handles ultxtNameFilter.ValueChanged
        RaiseEvent filterChanged(ultxtNameFilter.Text.ToString)
    End Sub

    Private Sub picSearch_Click(sender As System.Object, e As EventArgs) Handles picSearch.Click
        RaiseEvent srchClick()
    End Sub

    ''' <summary>
    ''' Clicking the label raises no event; only the picture starts a search.
    ''' </summary>
    Private Sub lblSearch_Click(sender As System.Object, e As EventArgs) Handles lblSearch.Click
    End Sub
#End Region
End Class
