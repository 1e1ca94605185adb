' Turns the grid search control into a dropdown-driven filter: a combo box is added to the basic
' panel and the free-text menu and search dropdown are hidden. Searching checks the base search
' string for wildcards and, if there are none, raises FilterSelected for the host to apply the
' filter. The combo follows the banner label's right edge as the label resizes, and its grid shows
' only the DisplayMember column.
#Region "Imports"

Imports CUtil.CUSharedFunctions
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports System.Windows.Forms
Imports Microsoft.SqlServer.MessageBox

#End Region

''' <summary>Search control that supports filtering by a dropdown.</summary>
Partial Public Class GridSearchControlByDropDown
    Inherits CAIRS.GridSearchControl

#Region "Event Delegates"


    ''' <summary>
    ''' Shadows hides the base event of the same name, so handlers attached through a
    ''' GridSearchControl reference don't receive this one.
    ''' </summary>
    Public Shadows Event FilterSelected(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Properties"
    Friend WithEvents GroupComboBox As UltraCombo
#End Region

#Region "Public Members"
#End Region

#Region "Protected Members"


    Protected Overrides Sub DoSearch()
        'Check for Wild cards and raise message box.
        Dim search As String = CType(Me, GridSearchControl).GetSearchString(StartsWith:=False)
        ' InStr returns 0 when the character is absent, so a wildcard anywhere blocks the search;
        ' "ab*" gives 3 and shows the message.
        If InStr(search, "*") > 0 OrElse InStr(search, "%") > 0 Then
            DisplayMessage.ShowMessage("Wild cards (*,%) not supported for searching on translated dropdown fields.")
            Exit Sub
        End If
        RaiseEvent FilterSelected(Me, System.EventArgs.Empty)
    End Sub


#End Region

#Region "Private Members"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GroupComboBox = New Infragistics.Win.UltraWinGrid.UltraCombo
        ' Layout stays suspended while the combo is set up and added, until ResumeLayout below.
        Me.pnlBasic.SuspendLayout()


        Me.GroupComboBox.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.GroupComboBox.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.GroupComboBox.Width = 200
        Me.GroupComboBox.TabIndex = 0

        Me.pnlBasic.Controls.Add(Me.GroupComboBox)

        ' The combo takes over selection, so these base controls are hidden.
        ContextMenuStrip1.Visible = False
        searchDropdown.Visible = False

        Me.pnlBasic.ResumeLayout()

        ' Detached again in the HandleDestroyed handler.
        AddHandler BannerLabel.SizeChanged, AddressOf BannerLabel_SizeChanged

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)
    End Sub

    Protected Sub BannerLabel_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' If the label has Left 10 and Width 90, the combo sits at X 100, level with the search
        ' text box.
        Me.GroupComboBox.Location = New System.Drawing.Point(BannerLabel.Left + BannerLabel.Width, txtSearchText.Top)

    End Sub

    Private Sub GroupComboBox_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles GroupComboBox.InitializeLayout

        ' hide all columns except the display column
        Dim dtGroupCombo As DataTable = CType(GroupComboBox.DataSource, DataTable)

        ' This runs when DataSource is set, so DisplayMember must already be set or this check
        ' fails and throws.
        If dtGroupCombo.Columns.Contains(GroupComboBox.DisplayMember) = False Then
            DisplayMessage.ShowMessage(Me.ParentForm, "*** DEVELOPER ALERT ***: To use the GridSearchControlByDropDown control, you must set GroupComboBox.DisplayMember prior to setting GroupComboBox.DataSource. Ref NumberPortDropDownControl.vb/OnDropDownDataSourceSet()", "*** DEVELOPER ALERT ***", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Throw (New Exception("*** DEVELOPER ALERT ***: To use the GridSearchControlByDropDown control, you must set GroupComboBox.DisplayMember prior to setting GroupComboBox.DataSource. Ref NumberPortDropDownControl.vb/OnDropDownDataSourceSet()"))
        Else
            ' The table column's ordinal is compared with the grid column index in band 0, so both
            ' must keep the same column order.
            Dim intDisplayIndex As Integer = CType(GroupComboBox.DataSource, DataTable).Columns(GroupComboBox.DisplayMember).Ordinal
            For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In e.Layout.Bands(0).Columns
                If col.Index <> intDisplayIndex Then
                    col.Hidden = True
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Undoes the AddHandler in the constructor.
    ''' </summary>
    Private Sub GridSearchControlByDropDown_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed

        RemoveHandler BannerLabel.SizeChanged, AddressOf BannerLabel_SizeChanged

    End Sub
#End Region

#Region "New Public Members"

    <System.ComponentModel.Category("Layout")> _
    Public Property ShowAllLinkVisible() As Boolean
        Get
            ' The getter and setter pass straight through to the base control's view-all link.
            Return llkViewAll.Visible
        End Get
        Set(ByVal Value As Boolean)
            llkViewAll.Visible = Value
        End Set
    End Property
#End Region 'New Public Members

End Class
