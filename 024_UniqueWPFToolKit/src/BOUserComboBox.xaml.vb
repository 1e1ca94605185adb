' A text box and two paged lists form a drop-down picker that sets an IKeyValue from a translated
' field's suggested and matching selections. Open state lives in the IsDropDownOpen dependency
' property, and its callback captures the mouse and raises DropdownOpened or DropdownClosed.
' Opening the drop-down or typing while it is open reloads the lists through DropdownLoadManager.
' Enter or a mouse click in a list commits KeyValue, and a KeyValue change writes its Value text
' back into Text. ShouldDropdownOpenOnTextChanged stops that write from reopening the drop-down,
' and field actions supplied by the provider become buttons that can also set KeyValue.
Imports System.ComponentModel
Imports System.Windows.Controls.Primitives
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Input
Imports Unique.Base
Imports Unique.Utilities

Public Class BOUserComboBox

    ''' <summary>
    ''' Backing store for TranslatedFieldProvider; assigning the property also rebuilds the action
    ''' buttons, so set it through the property rather than this field.
    ''' </summary>
    Private m_translatedFieldProvider As ITranslatedFieldProvider

    ''' <summary>
    ''' Defaults to False and binds two-way by default. WPF calls OnIsDropdownOpen only when the
    ''' value actually changes, so setting False while already closed raises no DropdownClosed.
    ''' </summary>
    Public Shared ReadOnly IsDropDownOpenProperty As DependencyProperty = _
        DependencyProperty.Register("IsDropDownOpen", GetType(Boolean), GetType(BOUserComboBox), _
            New FrameworkPropertyMetadata(False, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, New PropertyChangedCallback(AddressOf OnIsDropdownOpen)))

    ''' <summary>
    ''' Both drop-down events bubble, so ancestors can listen for them without a reference to this
    ''' control.
    ''' </summary>
    Public Shared ReadOnly DropdownClosedEvent As RoutedEvent = EventManager.RegisterRoutedEvent("DropdownClosed", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(BOUserComboBox))
    Public Shared ReadOnly DropdownOpenedEvent As RoutedEvent = EventManager.RegisterRoutedEvent("DropdownOpened", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(BOUserComboBox))

    ''' <summary>Initializes a new instance of the <see cref="BOUserComboBox"/> class. </summary>
    Public Sub New()
        ' Required for initialization of Visual Studio components.
        InitializeComponent()
        ' Must run after InitializeComponent, because it subscribes to events on lstSuggested and
        ' lstOther, which are created by the XAML.
        AddKeyboardAndMouseHandlers()
    End Sub

    <Category("Appearance")> _
    <Browsable(False)> _
    <Bindable(True)> _
    Public Property IsDropDownOpen As Boolean
        Get
            Return ConvHelper.TryBoolean(GetValue(IsDropDownOpenProperty), False)
        End Get
        Set(value As Boolean)
            SetValue(IsDropDownOpenProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Wraps the routed event so VB code can use AddHandler and RemoveHandler; the handlers are
    ''' stored by the routed event system, not in a delegate field.
    ''' </summary>
    Public Custom Event DropdownClosed As RoutedEventHandler
        AddHandler(value As RoutedEventHandler)
            Me.AddHandler(DropdownClosedEvent, value)
        End AddHandler
        RemoveHandler(value As RoutedEventHandler)
            Me.RemoveHandler(DropdownClosedEvent, value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    Private Sub OnDropdownClosed()
        Dim arg As New RoutedEventArgs(DropdownClosedEvent, Me)
        Me.RaiseEvent(arg)
    End Sub

    Public Custom Event DropdownOpened As RoutedEventHandler
        AddHandler(value As RoutedEventHandler)
            Me.AddHandler(DropdownOpenedEvent, value)
        End AddHandler
        RemoveHandler(value As RoutedEventHandler)
            Me.RemoveHandler(DropdownOpenedEvent, value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Both lists are reset to page 1 before DropdownOpened is raised, so the reload started by
    ''' Cbo_CustomUserDropDownOpened begins at the first page.
    ''' </summary>
    Private Sub OnDropdownOpened()
        lstSuggested.PageNumber = 1
        lstOther.PageNumber = 1
        PART_TextBox.Focus()
        Dim arg As New RoutedEventArgs(DropdownOpenedEvent, Me)
        Me.RaiseEvent(arg)
    End Sub

    Private Shared Sub OnIsDropdownOpen(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim cbo As BOUserComboBox = d
        Dim val As Boolean = e.NewValue
        Dim oldVal As Boolean = Not val
        If val Then
            ' SubTree capture sends clicks anywhere on screen to this control's PreviewMouseDown
            ' while it is open, which is how clicks outside close it.
            Mouse.Capture(cbo, CaptureMode.SubTree)
            cbo.OnDropdownOpened()
        Else
            ' Focus moves back to the text box before capture is released, so keyboard focus does
            ' not stay on an item in the list that is closing.
            If cbo.IsKeyboardFocusWithin Then
                cbo.PART_TextBox.Focus()
            End If
            Mouse.Capture(Nothing)
            cbo.OnDropdownClosed()
        End If
    End Sub

    ' This event handler checks to see if the mouse is clicked inside the drop down.
    ' If it is not, then the drop down is closed.
    Private Sub BOUserComboBox_PreviewMouseDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles MyClass.PreviewMouseDown
        If Not Me.IsDropDownOpen Then Return

        ' Position relative to the control. The header row spans 0 to ActualHeight, and the list
        ' area lies below it down to ActualHeight plus PART_LIST height; Shdw can make that area
        ' wider than the control.
        Dim p As Point = e.GetPosition(Me)

        Dim bIsInHeader As Boolean = False
        Dim bIsInList As Boolean = False

        Dim comboBoxHeight As Double = Me.ActualHeight
        Dim comboBoxWidth As Double = Me.ActualWidth

        If p.X >= 0 Then
            If p.X <= comboBoxWidth Then
                bIsInHeader = True
            Else
                If p.Y > comboBoxHeight Then
                    If p.X <= Me.Shdw.ActualWidth Then
                        bIsInHeader = True
                    End If
                End If
            End If
        End If

        ' Worked case: control 200x25, text box 150 wide, list 300 high. A click at (180,10) is
        ' right of the text box, so it stays open. A click at (100,10) is over the text box and
        ' closes. A click at (100,400) is below 325 and closes.
        If bIsInHeader Then
            Dim popupHeight As Double = Me.PART_LIST.ActualHeight
            If p.Y <= popupHeight + comboBoxHeight Then
                'the p.y > 0 is in relation to the combobox...
                If p.Y > comboBoxHeight Then
                    bIsInList = True
                Else
                    If p.Y > 0 Then
                        If p.X > PART_TextBox.ActualWidth Then
                            bIsInList = True
                        Else
                            bIsInList = False
                        End If
                    End If
                End If
            End If

        End If

        If Not bIsInHeader OrElse Not bIsInList Then
            Me.IsDropDownOpen = False
        End If
    End Sub

    ''' <summary>
    ''' No default value; the change callback mirrors the new pair's Value into Text.
    ''' </summary>
    Public Shared ReadOnly KeyValueProperty As DependencyProperty = _
        DependencyProperty.Register("KeyValue", GetType(IKeyValue), GetType(BOUserComboBox), _
            New FrameworkPropertyMetadata(New PropertyChangedCallback(AddressOf OnKeyValuePropertyChanged)))


    Public Property KeyValue As IKeyValue
        Get
            Return GetValue(KeyValueProperty)
        End Get
        Set(value As IKeyValue)
            SetValue(KeyValueProperty, value)
        End Set
    End Property

    Private Shared Sub OnKeyValuePropertyChanged(source As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim combo As BOUserComboBox = source
        Dim kvp As IKeyValue = e.NewValue
        Dim v As String
        ' A Nothing pair or a Nothing Value clears the text instead of throwing.
        If kvp IsNot Nothing AndAlso kvp.Value IsNot Nothing Then
            v = kvp.Value.ToString
        Else
            v = String.Empty
        End If
        ' Goes through OnTextChanged. Because KeyValue already holds the new pair,
        ' ShouldDropdownOpenOnTextChanged sees the matching text and keeps the drop-down closed.
        combo.Text = v
    End Sub

    Friend Property TranslatedFieldProvider As ITranslatedFieldProvider
        Get
            Return m_translatedFieldProvider
        End Get
        Set(value As ITranslatedFieldProvider)
            ' Each assignment clears the existing action buttons first; Nothing leaves the panel
            ' empty.
            m_translatedFieldProvider = value
            stkAction.Children.Clear()
            If m_translatedFieldProvider Is Nothing Then Return
            Dim tbc As ITranslatedPropertyDetail = m_translatedFieldProvider.GetTranslatedValueProperty
            If tbc.HasFieldActions Then
                Dim btn As Button
                For Each fa As IFieldAction In tbc.FieldActions
                    btn = New Button

                    ' FindResource throws if no "ActionButton" resource can be found from this
                    ' control.
                    btn.Style = Me.FindResource("ActionButton")

                    ' The button's Content holds the action itself, and btnAction_Click reads it
                    ' back from there.
                    btn.Content = fa
                    AddHandler btn.Click, AddressOf btnAction_Click
                    AddHandler fa.FieldChange, AddressOf FieldAction_FieldChange
                    stkAction.Children.Add(btn)
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' An action's result becomes the new KeyValue, which in turn rewrites Text.
    ''' </summary>
    Private Sub FieldAction_FieldChange(sender As Object, e As FieldChangeEventArgs)
        Me.KeyValue = e.NewValue
    End Sub

    Private Sub btnAction_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' e.Source is the clicked Button, whose Content was set to the IFieldAction when the
            ' buttons were built.
            Dim btn As System.Windows.Controls.Button = e.Source
            Dim fldAction As IFieldAction = btn.Content
            fldAction.PerformAction()
        Catch uex As UniqueException
            ' UniqueException messages are shown as plain information; any other exception is
            ' shown in full as an error.
            MsgBox(uex.Message, MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Failed to perform the selected action due to the following error:" & vbNewLine & ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Returns without loading when there is no provider or it gives no property detail.
    ''' </summary>
    Private Sub UpdateDropdownSearchResults(reloadSuggested As Boolean, reloadMatching As Boolean)
        If Me.TranslatedFieldProvider Is Nothing Then Return
        Dim ftp As ITranslatedPropertyDetail = TranslatedFieldProvider.GetTranslatedValueProperty
        If ftp Is Nothing Then Return

        If reloadSuggested Then
            ' The suggested list is shown only when the field has a drop-down dependency. Once
            ' collapsed, it is skipped by GetFirstAvailableItem, SelectFirstAvailableItem and the
            ' paging keys.
            If ftp.HasDropdownDependency Then
                lstSuggested.Visibility = Windows.Visibility.Visible
                Dim dlm As New DropdownLoadManager(Me, lstSuggested, "Suggested Selections", ftp, True)
                dlm.LoadAsync()
            Else
                lstSuggested.Visibility = Windows.Visibility.Collapsed
            End If
        End If

        If reloadMatching Then
            Dim dlm As New DropdownLoadManager(Me, lstOther, "Matching Selections", ftp, False)
            dlm.LoadAsync()
        End If
    End Sub

    ''' <summary>
    ''' Set False when the drop-down opens and True when text changes while open. It decides whether
    ''' Enter with no selection falls back to the first available item.
    ''' </summary>
    Private Property ChangedSearchText As Boolean

    Private Sub UpdateDropdownSearchResults()
        UpdateDropdownSearchResults(True, True)
    End Sub

    Private Sub Cbo_CustomUserDropDownOpened(sender As Object, e As System.EventArgs)
        Me.ChangedSearchText = False
        UpdateDropdownSearchResults()
    End Sub

    ''' <summary>
    ''' Text changes while closed do not load here. Typing the first character does both:
    ''' OnTextChanged opens the drop-down, which reloads with the flag False, then raises
    ''' TextChanged, which sets the flag True and reloads again.
    ''' </summary>
    Private Sub Cbo_TextChanged(sender As Object, e As System.EventArgs)
        If Not Me.IsDropDownOpen Then Return
        Me.ChangedSearchText = True
        UpdateDropdownSearchResults()
    End Sub

    ''' <summary>
    ''' A page change reloads only the list whose page changed.
    ''' </summary>
    Private Sub Cbo_SuggestedPageNumberChanged(sender As Object, e As System.EventArgs)
        UpdateDropdownSearchResults(True, False)
    End Sub

    Private Sub Cbo_MatchingPageNumberChanged(sender As Object, e As System.EventArgs)
        UpdateDropdownSearchResults(False, True)
    End Sub

    Private Sub PART_TextBox_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles PART_TextBox.TextChanged
        ' Skips the write when Text already holds the box's text.
        If Me.Text = PART_TextBox.Text Then Return
        Me.Text = PART_TextBox.Text
    End Sub

    Public Custom Event TextChanged As RoutedEventHandler
        AddHandler(value As RoutedEventHandler)
            Me.AddHandler(TextChangedEvent, value)
        End AddHandler
        RemoveHandler(value As RoutedEventHandler)
            Me.RemoveHandler(TextChangedEvent, value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    Public Shared ReadOnly TextChangedEvent As RoutedEvent = _
        EventManager.RegisterRoutedEvent("TextChanged", _
                                         RoutingStrategy.Bubble, _
                                         GetType(RoutedEventHandler), GetType(BOUserComboBox))

    ''' <summary>
    ''' Defaults to an empty string and binds two-way by default.
    ''' </summary>
    Public Shared ReadOnly TextProperty As DependencyProperty = _
        DependencyProperty.Register("Text", GetType(String), GetType(BOUserComboBox), _
            New FrameworkPropertyMetadata(String.Empty, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, New PropertyChangedCallback(AddressOf OnTextChanged)))

    Public Property Text As String
        Get
            Return DirectCast(GetValue(TextProperty), String)
        End Get
        Set(value As String)
            SetValue(TextProperty, value)
        End Set
    End Property

    Private Shared Sub OnTextChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim cboInstance As BOUserComboBox = d
        ' A Nothing value reaches the instance handler as an empty string.
        cboInstance.OnTextChanged(If(e.NewValue, String.Empty).ToString)
    End Sub

    Private Sub OnTextChanged(newText As String)
        ' Any text change restarts both lists at page 1 before the drop-down may open.
        lstSuggested.PageNumber = 1
        lstOther.PageNumber = 1
        If ShouldDropdownOpenOnTextChanged(newText) Then
            Me.IsDropDownOpen = True
        End If
        Dim arg As New RoutedEventArgs(TextChangedEvent, Me)
        Me.RaiseEvent(arg)
    End Sub

    Private Function ShouldDropdownOpenOnTextChanged(newText As String) As Boolean
        'This code prevents this
        '1. User finalizes their selection from the dropdown. They select one entry from a list of many items.
        '2. KeyValue gets set to that entry and the dropdown textbox gets set to its text as a result
        '3. This causes the dropdown to immediately open because the text changed

        'We need the following line as a work around for a bug in the .Net framework
        ' http://www.infragistics.com/community/forums/t/60539.aspx
        'ex. while holding down shift, tab backwards. It keeps the drop down open
        If PART_TextBox.IsKeyboardFocused = False Then Return False
        'if they autofill and it sets the value then it won't get set to the value if we do this check
        If Me.KeyValue Is Nothing Then Return True
        If Me.KeyValue.Value Is Nothing Then Return True
        ' Compares with the same Value.ToString that OnKeyValuePropertyChanged writes. Committing
        ' "abc" therefore stays closed, while typing "ab" against KeyValue "abc" opens.
        If newText = Me.KeyValue.Value.ToString Then Return False

        Return True
    End Function

    Private Sub btnClearText_Click(sender As Object, e As RoutedEventArgs)
        ' Goes through OnTextChanged, so pages reset and the drop-down may open if the text box
        ' has focus.
        Me.Text = String.Empty
    End Sub

    Private Sub AddKeyboardAndMouseHandlers()
        ' PreviewKeyDown on the whole control lets arrow, Enter and paging keys typed in the text
        ' box drive the lists; each list's KeyDown is routed to the same handler.
        AddHandler PreviewKeyDown, AddressOf lst_KeyDown

        AddKeyboardAndMouseHandlers(lstSuggested)
        AddKeyboardAndMouseHandlers(lstOther)

        AddHandler Me.DropdownOpened, AddressOf Cbo_CustomUserDropDownOpened
        AddHandler Me.TextChanged, AddressOf Cbo_TextChanged
        AddHandler lstSuggested.PageNumberChanged, AddressOf Cbo_SuggestedPageNumberChanged
        AddHandler lstOther.PageNumberChanged, AddressOf Cbo_MatchingPageNumberChanged
    End Sub

    ''' <summary>
    ''' True from a list's PreviewMouseDown until MouseUp or a committed selection. It lets mouse
    ''' selections commit while arrow-key selections only move the highlight.
    ''' </summary>
    Private m_inMouseEvent As Boolean

    Private Sub AddKeyboardAndMouseHandlers(lst As PagedList)
        AddHandler lst.PreviewMouseDown, AddressOf lst_PreviewMouseDown
        AddHandler lst.MouseUp, AddressOf lst_MouseUp
        AddHandler lst.KeyDown, AddressOf lst_KeyDown
        AddHandler lst.SelectionChanged, AddressOf lst_SelectionChanged
    End Sub

    Public ReadOnly Property SelectedItem As IKeyValue
        Get
            ' When both lists hold a selection, the matching list wins.
            If lstOther.SelectedItem IsNot Nothing Then Return lstOther.SelectedItem
            If lstSuggested.SelectedItem IsNot Nothing Then Return lstSuggested.SelectedItem

            Return Nothing
        End Get
    End Property

    Private Function GetFirstAvailableItem() As IKeyValue
        ' Takes item 0 of the first visible list that has items, suggested before matching.
        If lstSuggested.Visibility = Windows.Visibility.Visible AndAlso lstSuggested.lstPaged.HasItems Then Return lstSuggested.lstPaged.Items(0)
        If lstOther.Visibility = Windows.Visibility.Visible AndAlso lstOther.lstPaged.HasItems Then Return lstOther.lstPaged.Items(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' With no selection and unchanged search text, nothing is committed, so Enter just closes and
    ''' keeps the current KeyValue.
    ''' </summary>
    Private Sub SetKeyValueToSelectedItemIfSet()
        Dim oSelectedKVP As IKeyValue = Me.SelectedItem
        If oSelectedKVP Is Nothing Then
            If Me.ChangedSearchText Then
                oSelectedKVP = GetFirstAvailableItem()
            End If
        End If
        If oSelectedKVP Is Nothing Then Return
        Me.KeyValue = oSelectedKVP
    End Sub

    Private Sub lst_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
        ' While closed, only Enter and Down act: they open the drop-down and select the text for
        ' replacement. The key is not marked handled.
        If Not Me.IsDropDownOpen Then
            Select Case e.Key
                Case Key.Enter
                    Me.IsDropDownOpen = True
                    PART_TextBox.SelectAll()

                Case Key.Down
                    'One of the few ways to open the combo.
                    Me.IsDropDownOpen = True
                    PART_TextBox.SelectAll()
            End Select
            Return
        End If

        Select Case e.Key
            Case Key.Enter
                e.Handled = True
                SetKeyValueToSelectedItemIfSet()
                Me.IsDropDownOpen = False

            Case Key.Escape
                Me.IsDropDownOpen = False

            ' Down walks suggested, then matching, then wraps. With two suggested and three
            ' matching items the order is s0, s1, o0, o1, o2, then back to s0 after a scroll to
            ' the top.
            Case Key.Down
                e.Handled = True
                If lstOther.SelectedItem Is Nothing Then
                    If ManageListKeyDown(lstSuggested.List) Then Return
                End If

                If Not ManageListKeyDown(lstOther.List) Then
                    scvList.ScrollToTop()
                    SelectFirstAvailableItem()
                End If


            ' With nothing selected, Up jumps to the last matching item. Leaving the first
            ' suggested item returns False, so selection goes back to the first available item.
            Case Key.Up
                e.Handled = True
                If lstSuggested.SelectedItem Is Nothing Then
                    If ManageListKeyUp(lstOther.List) Then Return
                End If

                If Not ManageListKeyUp(lstSuggested.List) Then
                    scvList.ScrollToTop()
                    SelectFirstAvailableItem()
                End If

            ' Each visible list pages forward independently.
            Case Key.PageDown
                If lstSuggested.Visibility = Windows.Visibility.Visible Then
                    lstSuggested.PageNumber += 1
                End If

                If lstOther.Visibility = Windows.Visibility.Visible Then
                    lstOther.PageNumber += 1
                End If

            Case Key.PageUp
                ' Paging back stops at page 1 for each list.
                If lstSuggested.PageNumber > 1 Then
                    If lstSuggested.Visibility = Windows.Visibility.Visible Then
                        lstSuggested.PageNumber -= 1
                    End If
                End If
                If lstOther.PageNumber > 1 Then
                    If lstOther.Visibility = Windows.Visibility.Visible Then
                        lstOther.PageNumber -= 1
                    End If
                End If

            Case Key.Home
                If lstSuggested.Visibility = Windows.Visibility.Visible Then
                    lstSuggested.PageNumber = 1
                End If
                If lstOther.Visibility = Windows.Visibility.Visible Then
                    lstOther.PageNumber = 1
                End If
            Case Key.End
                If lstSuggested.Visibility = Windows.Visibility.Visible Then
                    ' End jumps only when the list knows its total page count.
                    Dim oTotalPages As Integer? = lstSuggested.TotalPages
                    If oTotalPages.HasValue Then
                        lstSuggested.PageNumber = oTotalPages.Value
                    End If
                End If
                If lstOther.Visibility = Windows.Visibility.Visible Then
                    Dim oTotalPages As Integer? = lstOther.TotalPages
                    If oTotalPages.HasValue Then
                        lstOther.PageNumber = oTotalPages.Value
                    End If
                End If
            Case Key.Left

            Case Key.Right
        End Select


    End Sub

    ''' <summary>
    ''' A collapsed list counts as empty for selection purposes.
    ''' </summary>
    Private Function IsListAvailableWithItems(lst As PagedList) As Boolean
        If lst.Visibility <> Windows.Visibility.Visible Then Return False
        Return lst.List.Items.Count > 0
    End Function

    Private Sub SelectFirstAvailableItem()
        If SelectFirstAvailableItem(lstSuggested) Then Return
        If SelectFirstAvailableItem(lstOther) Then Return
    End Sub

    ''' <summary>
    ''' Selects index 0 and returns True only if the list is visible and has items.
    ''' </summary>
    Private Function SelectFirstAvailableItem(lst As PagedList) As Boolean
        If Not IsListAvailableWithItems(lst) Then Return False
        lst.List.SelectedIndex = 0
        Return True
    End Function

    Private Sub SelectLastAvailableItem()
        If SelectLastAvailableItem(lstSuggested) Then Return
        If SelectLastAvailableItem(lstOther) Then Return
    End Sub

    Private Function SelectLastAvailableItem(lst As PagedList) As Boolean
        If Not IsListAvailableWithItems(lst) Then Return False
        lst.List.SelectedIndex = lst.List.Items.Count - 1
        Return True
    End Function


    ''' <summary>
    ''' At the last item the selection is cleared and False is returned, so the caller moves into
    ''' the next list. Example: three items at index 2 become index -1.
    ''' </summary>
    Private Function ManageListKeyDown(lst As Selector) As Boolean
        If lst.SelectedIndex < lst.Items.Count - 1 Then
            lst.SelectedIndex += 1
            SetScrollPosition(lst)
            Return True
        Else
            lst.SelectedIndex = -1
            Return False
        End If
    End Function

    ''' <summary>
    ''' From index 0 this moves to -1 and returns False. From -1 it wraps to the last item; an empty
    ''' list returns False.
    ''' </summary>
    Private Function ManageListKeyUp(lst As Selector) As Boolean
        If lst.SelectedIndex > -1 Then
            lst.SelectedIndex -= 1
            SetScrollPosition(lst)
            Return lst.SelectedIndex > -1
        ElseIf lst.Items.Count > 0 Then
            lst.SelectedIndex = lst.Items.Count - 1
            SetScrollPosition(lst)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub SetScrollPosition(lst As Selector)
        If lst.SelectedIndex = -1 Then
            scvList.ScrollToTop()
            Return
        End If

        ' The container is Nothing when the item has not been generated, and scrolling is then
        ' skipped.
        Dim oItemContainer As FrameworkElement = lst.ItemContainerGenerator.ContainerFromIndex(lst.SelectedIndex)
        If oItemContainer Is Nothing Then Return

        ' Worked case: viewport 200 high, offset 100, and the item at Y 190 is 20 high. Since 210
        ' exceeds 200, the list scrolls to 100 + 190 + 20 - 200 = 110.
        Dim oItemPoint As Point = oItemContainer.TranslatePoint(New Point(0, 0), scvList)
        Dim heightOfList As Double = scvList.ActualHeight
        Dim tpOffset As Double = scvList.VerticalOffset
        Dim bottOffset As Double = heightOfList + tpOffset
        ' Is it visible?
        If oItemPoint.Y < 0 Then
            ' Above visible area.
            scvList.ScrollToVerticalOffset(tpOffset + oItemPoint.Y)
        ElseIf oItemPoint.Y + oItemContainer.ActualHeight > heightOfList Then
            ' Below visible area.
            scvList.ScrollToVerticalOffset(tpOffset + oItemPoint.Y + oItemContainer.ActualHeight - heightOfList)
        End If
    End Sub

    Private Sub lst_MouseUp(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        m_inMouseEvent = False
    End Sub

    Private Sub lst_PreviewMouseDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        m_inMouseEvent = True
    End Sub

    ''' <summary>
    ''' Only selections made with the mouse commit. Such a selection takes the first added item,
    ''' closes the drop-down and clears the flag; keyboard selection changes are ignored here.
    ''' </summary>
    Private Sub lst_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        If m_inMouseEvent Then
            If e.AddedItems.Count > 0 Then
                Me.KeyValue = e.AddedItems(0)
            End If
            Me.IsDropDownOpen = False
            m_inMouseEvent = False
        End If
    End Sub

End Class
