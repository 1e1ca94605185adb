' A WPF control that pages through key/value items, showing them in either a list box or a grid
' and keeping a current page number, an optional total page count and a caption built from both.
' PageNumber is a dependency property kept between 1 and TotalPages by coercion. TotalPages is a
' plain field, so its setter clamps PageNumber itself and refreshes the caption. Changes to the
' header caption, header visibility and page number each raise a bubbling routed event. DataSource
' feeds both inner controls, and after the grid loads, the visible one decides what List,
' SelectedItem and SelectionChanged refer to.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Unique.Utilities

Public Class PagedList
    ''' <summary>
    ''' Nothing means the page count is unknown: PageNumber then has no upper bound, the Last button
    ''' does nothing and the caption has no " of " part.
    ''' </summary>
    Private m_totalPages As Integer?

    ''' <summary>
    ''' Bubbling, so ancestors of the control can handle it as well as the control itself.
    ''' </summary>
    Public Shared ReadOnly HeaderCaptionChangedEvent As RoutedEvent =
                        EventManager.RegisterRoutedEvent("HeaderCaptionChanged",
                                                         RoutingStrategy.Bubble,
                                                         GetType(RoutedEventHandler),
                                                         GetType(PagedList))

    ''' <summary>
    ''' Add and remove go to the element's routed-event handler store, so handlers attached through
    ''' this CLR event and through HeaderCaptionChangedEvent are the same handlers.
    ''' </summary>
    Public Custom Event HeaderCaptionChanged As RoutedEventHandler
        AddHandler(value As RoutedEventHandler)
            Me.AddHandler(HeaderCaptionChangedEvent, value)
        End AddHandler
        RemoveHandler(value As RoutedEventHandler)
            Me.RemoveHandler(HeaderCaptionChangedEvent, value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    Public Property HeaderCaption As String
        Get
            Return DirectCast(GetValue(HeaderCaptionProperty), String)
        End Get
        Set(value As String)
            SetValue(HeaderCaptionProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' WPF calls the change callback only when the effective value really changes, so setting the
    ''' same caption again raises no event.
    ''' </summary>
    Public Shared ReadOnly HeaderCaptionProperty As DependencyProperty =
                        DependencyProperty.Register("HeaderCaption",
                                                    GetType(String),
                                                    GetType(PagedList),
                                                    New FrameworkPropertyMetadata(
                                                        String.Empty,
                                                        AddressOf OnHeaderCaptionChanged))

    ''' <summary>
    ''' Static callback required by the metadata; it forwards to the instance method on the control
    ''' whose value changed.
    ''' </summary>
    Private Shared Sub OnHeaderCaptionChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        DirectCast(d, PagedList).OnHeaderCaptionChanged()
    End Sub
    Private Sub OnHeaderCaptionChanged()
        ' The control itself is given as the event source.
        Dim args As RoutedEventArgs = New RoutedEventArgs(PagedList.HeaderCaptionChangedEvent, Me)
        MyBase.RaiseEvent(args)
    End Sub


    Public Shared ReadOnly HeaderVisibilityChangedEvent As RoutedEvent =
                        EventManager.RegisterRoutedEvent("HeaderVisibilityChanged",
                                                         RoutingStrategy.Bubble,
                                                         GetType(RoutedEventHandler),
                                                         GetType(PagedList))

    Public Custom Event HeaderVisibilityChanged As RoutedEventHandler
        AddHandler(value As RoutedEventHandler)
            Me.AddHandler(HeaderVisibilityChangedEvent, value)
        End AddHandler
        RemoveHandler(value As RoutedEventHandler)
            Me.RemoveHandler(HeaderVisibilityChangedEvent, value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    Public Property HeaderVisibility As Visibility
        Get
            Return DirectCast(GetValue(HeaderVisibilityProperty), Visibility)
        End Get
        Set(value As Visibility)
            SetValue(HeaderVisibilityProperty, value)
        End Set
    End Property
    Public Shared ReadOnly HeaderVisibilityProperty As DependencyProperty =
                        DependencyProperty.Register("HeaderVisibility",
                                                    GetType(Visibility),
                                                    GetType(PagedList),
                                                    New FrameworkPropertyMetadata(
                                                        Visibility.Visible,
                                                        AddressOf OnHeaderVisibilityChanged))

    ''' <summary>
    ''' Same forwarding pattern as the header caption callback.
    ''' </summary>
    Private Shared Sub OnHeaderVisibilityChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        DirectCast(d, PagedList).OnHeaderVisibilityChanged()
    End Sub
    Private Sub OnHeaderVisibilityChanged()
        Dim args As RoutedEventArgs = New RoutedEventArgs(PagedList.HeaderVisibilityChangedEvent, Me)
        MyBase.RaiseEvent(args)
    End Sub


    Public Shared ReadOnly PageNumberChangedEvent As RoutedEvent =
                        EventManager.RegisterRoutedEvent("PageNumberChanged",
                                                         RoutingStrategy.Bubble,
                                                         GetType(RoutedEventHandler),
                                                         GetType(PagedList))

    Public Custom Event PageNumberChanged As RoutedEventHandler
        AddHandler(value As RoutedEventHandler)
            Me.AddHandler(PageNumberChangedEvent, value)
        End AddHandler
        RemoveHandler(value As RoutedEventHandler)
            Me.RemoveHandler(PageNumberChangedEvent, value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    Public Property PageNumber As Integer
        Get
            Return DirectCast(GetValue(PageNumberProperty), Integer)
        End Get
        Set(value As Integer)
            SetValue(PageNumberProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' The default is page 1, and the coerce callback runs on every set before the change callback
    ''' sees the value.
    ''' </summary>
    Public Shared ReadOnly PageNumberProperty As DependencyProperty =
                        DependencyProperty.Register("PageNumber",
                                                    GetType(Integer),
                                                    GetType(PagedList),
                                                    New FrameworkPropertyMetadata(
                                                        1,
                                                        AddressOf OnPageNumberChanged,
                                                        AddressOf PageNumberCoerceValueCallback))

    ''' <summary>
    ''' Forces the page into 1..TotalPages, applying the upper bound only when TotalPages is known.
    ''' For example, a result of 0 or less becomes 1. With TotalPages 5, a value of 9 becomes 5, and
    ''' with no total it stays 9.
    ''' </summary>
    Private Shared Function PageNumberCoerceValueCallback(ByVal d As DependencyObject, baseValue As Object) As Object
        Dim list = DirectCast(d, PagedList)
        Dim number As Integer = Math.Max(ConvHelper.TryInteger(baseValue, 1), 1)
        Dim pages As Integer? = list.TotalPages
        If pages.HasValue AndAlso pages.Value < number Then
            number = pages.Value
        End If
        Return number
    End Function
    Private Shared Sub OnPageNumberChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        DirectCast(d, PagedList).OnPageNumberChanged()
    End Sub
    ''' <summary>
    ''' The caption is updated before the event is raised, so handlers of PageNumberChanged already
    ''' read the new PagingCaption.
    ''' </summary>
    Private Sub OnPageNumberChanged()
        SetPagingCaption()
        Dim args As RoutedEventArgs = New RoutedEventArgs(PagedList.PageNumberChangedEvent, Me)
        MyBase.RaiseEvent(args)
    End Sub


    Public Property TotalPages As Integer?
        Get
            Return m_totalPages
        End Get
        Set(value As Integer?)
            ' Counts below 1 are stored as 1, so TotalPages = 0 leaves a single page.
            If value IsNot Nothing AndAlso value.Value < 1 Then value = 1
            m_totalPages = value
            ' Coercion runs only when PageNumber itself is set, so shrinking the total needs this
            ' explicit clamp. For example, on page 7, setting TotalPages to 4 moves to page 4 and
            ' raises PageNumberChanged.
            If value IsNot Nothing AndAlso PageNumber > value.Value Then Me.PageNumber = value.Value
            ' Runs even when the page did not change, because the " of N" part depends on
            ' TotalPages.
            SetPagingCaption()
        End Set
    End Property

    ''' <summary>
    ''' Derived, display-only text. Its setter is private and SetPagingCaption is the only writer,
    ''' and the attributes keep it out of the designer's property grid and serialization.
    ''' </summary>
    Public Shared ReadOnly PagingCaptionProperty As DependencyProperty =
                        DependencyProperty.Register("PagingCaption",
                                                    GetType(String),
                                                    GetType(PagedList),
                                                    New FrameworkPropertyMetadata(String.Empty))
    <System.ComponentModel.Browsable(False),
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property PagingCaption As String
        Get
            Return DirectCast(GetValue(PagingCaptionProperty), String)
        End Get
        Private Set(value As String)
            SetValue(PagingCaptionProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' Page 3 of 10 gives "3 of 10", and page 3 with an unknown total gives "3".
    ''' </summary>
    Private Sub SetPagingCaption()
        Dim s As String = Me.PageNumber.ToString()
        If Me.TotalPages IsNot Nothing Then
            s &= " of "
            s &= Me.TotalPages.Value
        End If
        PagingCaption = s
    End Sub

    Private m_dataSource As IEnumerable(Of Unique.Base.IKeyValue)
    Public Property DataSource As IEnumerable(Of Unique.Base.IKeyValue)
        Get
            Return m_dataSource
        End Get
        Set(value As IEnumerable(Of Unique.Base.IKeyValue))
            ' While the source is cleared, each control keeps at least its current rendered
            ' height, so the layout does not collapse while it is empty. The heights are released
            ' again when a non-null source arrives.
            If value Is Nothing Then
                lstPaged.MinHeight = Math.Max(lstPaged.MinHeight, lstPaged.ActualHeight)
                grdPaged.MinHeight = Math.Max(grdPaged.MinHeight, grdPaged.ActualHeight)
            End If
            lstPaged.ItemsSource = value
            ' The grid receives the source only when IsValidBusinessBindingSource accepts it.
            ' Otherwise it is cleared so it does not keep showing the previous rows.
            If grdPaged.IsValidBusinessBindingSource(value) Then
                grdPaged.DataSource = value
            Else
                grdPaged.DataSource = Nothing
            End If

            m_dataSource = value
            If value IsNot Nothing Then
                lstPaged.MinHeight = 0
                grdPaged.MinHeight = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shows the grid only when it has more than one visible field, otherwise the list box. Until
    ''' this fires, both keep the visibility set in markup.
    ''' </summary>
    Private Sub grdPaged_DisplayLoadedSuccessfully(sender As Object, e As EventArgs) Handles grdPaged.DisplayLoadedSuccessfully
        If grdPaged.TotalVisibleFields > 1 Then
            grdPaged.Visibility = Visibility.Visible
            lstPaged.Visibility = Visibility.Collapsed
        Else
            lstPaged.Visibility = Visibility.Visible
            grdPaged.Visibility = Visibility.Collapsed
        End If

    End Sub

    ''' <summary>
    ''' Resolves to the grid whenever the list box is collapsed, and to the list box in every other
    ''' case, even if the grid is also visible.
    ''' </summary>
    Friend ReadOnly Property List As Selector
        Get
            If lstPaged.Visibility = Visibility.Collapsed Then
                Return grdPaged
            Else
                Return lstPaged
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedItem As Unique.Base.IKeyValue
        Get
            ' Reads the selection of whichever control List currently resolves to.
            Return DirectCast(List.SelectedItem, Unique.Base.IKeyValue)
        End Get
    End Property

    Private Sub btnPrev_Click(sender As Object, e As RoutedEventArgs)
        ' Stops at page 1, and coercion would also lift any lower value to 1.
        If PageNumber > 1 Then PageNumber = PageNumber - 1
    End Sub

    Private Sub btnNext_Click(sender As Object, e As RoutedEventArgs)
        ' With an unknown total the page always advances. With a known total it stops at the last
        ' page.
        If TotalPages IsNot Nothing AndAlso TotalPages.Value <= PageNumber Then Return
        PageNumber = PageNumber + 1
    End Sub

    Private Sub btnFirst_Click(sender As Object, e As RoutedEventArgs)
        PageNumber = 1
    End Sub

    Private Sub btnLast_Click(sender As Object, e As RoutedEventArgs)
        ' There is no last page to jump to while TotalPages is Nothing.
        If TotalPages IsNot Nothing Then PageNumber = TotalPages.Value
    End Sub
    ''' <summary>
    ''' A plain CLR event. The sender is the inner list box or grid, not this control.
    ''' </summary>
    Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    Private Sub grdPaged_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles grdPaged.SelectionChanged
        ' Selection changes from the hidden control, such as those caused when its source is
        ' replaced, are not passed on.
        If Not grdPaged.Visibility = Visibility.Visible Then Return
        RaiseEvent SelectionChanged(sender, e)
    End Sub
    Private Sub lstPaged_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles lstPaged.SelectionChanged
        ' Same filter as for the grid, so only the control the user can see reports selection
        ' changes.
        If Not lstPaged.Visibility = Visibility.Visible Then Return
        RaiseEvent SelectionChanged(sender, e)
    End Sub
End Class
