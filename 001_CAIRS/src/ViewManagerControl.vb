''' <summary>
''' View manager user control class
''' To set the background color of this control use the following:
''' - Set pnlMain.Appearance.BackColor = Displays.ColorOutlookLightBlue
''' - Set lblViewTitle.Appearance.BackColor = Displays.ColorOutlookDarkBlue
''' </summary>
''' <remarks></remarks>
Public Class ViewManagerControl
    Inherits UserControl

    Private m_ViewName As String = "Views"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set background id view panel and title
        pnlMain.Appearance.BackColor = Displays.ColorOutlookLightBlue
        ' Runs after InitializeComponent because the panel and label only exist once it has run.
        lblViewTitle.Appearance.BackColor = Displays.ColorOutlookDarkBlue
    End Sub

    ''' <summary>
    ''' Gets or sets the text of the view title, which defaults to "Views"
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue("Views")> _
    Public Property ViewTitle() As String
        Get
            Return m_ViewName
        End Get
        Set(ByVal value As String)
            m_ViewName = value
            ' The label is updated here as well so the shown title always matches the stored
            ' value.
            lblViewTitle.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Initializes the view list using the list of strings.
    ''' </summary>
    ''' <param name="viewList">The list of views to iterate through</param>
    ''' <param name="defaultView">The default view to use for this view</param>
    ''' <remarks></remarks>
    Public Sub InitializeViewList(ByVal viewList As List(Of String), ByVal defaultView As String)

        Dim sView As String
        Dim vli As Infragistics.Win.ValueListItem

        ' Populated the view options widget from the given list
        For Each sView In viewList
            ' Each name is both the data value and the display text. Items are appended and never
            ' cleared, so calling this twice lists every name twice.
            vli = Me.viewOptionSet.Items.Add(sView, sView)

            ' An exact string match selects the item. If no name matches, nothing is selected.
            If sView = defaultView Then Me.viewOptionSet.Value = vli
        Next

        ManageViewListChanged()
    End Sub

    ''' <summary>
    ''' Initializes the viewlist from an Infragistics ValueList object
    ''' </summary>
    ''' <param name="viewList"></param>
    ''' <param name="defaultView"></param>
    ''' <remarks></remarks>
    Public Sub InitializeViewList(ByVal viewList As Infragistics.Win.ValueList, ByVal defaultView As Object)

        Me.viewOptionSet.ValueList = viewList
        Me.viewOptionSet.Value = defaultView

        ManageViewListChanged()
    End Sub

    ''' <summary>
    ''' Sets the height of the view option set and the height of the panel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ManageViewListChanged()

        Dim iControlHeight As Integer = 24
        Dim uie As Infragistics.Win.UIElement

        ' Uses the tallest item element, with 24 as the minimum. This expects the option set to
        ' already have at least one child element.
        For Each uie In Me.viewOptionSet.UIElement.ChildElements(0).ChildElements
            iControlHeight = Math.Max(uie.Rect.Height, iControlHeight)
        Next

        ' For example, 3 items with the tallest at 20 gives 3 * 24 = 72. An empty list gives
        ' height 0, and any overflow scrolls inside pnlMain.
        Me.viewOptionSet.Height = Me.viewOptionSet.Items.Count * iControlHeight
    End Sub

    ''' <summary>
    ''' OnChange event handler for this control.  Raised when an item is selected on the list.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <param name="newText">Selected text</param>
    ''' <param name="newValue">Selected value</param>
    ''' <remarks></remarks>
    Public Event ViewSelectionChanged(ByVal sender As Object, ByVal e As EventArgs, ByVal newText As String, ByVal newValue As Object)

    Private Sub viewOptionSet_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles viewOptionSet.ValueChanged
        ' The sender passed on is the inner option set, not this control.
        RaiseEvent ViewSelectionChanged(sender, e, Me.viewOptionSet.Text, Me.viewOptionSet.Value)
    End Sub

    ''' <summary>
    ''' Gets the value of the selected view
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Value() As Object
        Get
            Return Me.viewOptionSet.Value
        End Get
    End Property

End Class
