' Provides a drop-down value list for one UltraGrid column that narrows its list box as the user
' types in the cell. SetDataBinding fills a source list from a table and creates the key-up
' handler. Activate later attaches that handler to the owner's grid and remembers the active
' column. The key-up handler rebinds the list box to the matching items. The GetText and GetValue
' lookups then search the list box's current, possibly filtered, items. Opening and closing go
' through DropDownManager, using the owner recorded in Activate.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports System.Data
Imports Unique.Meta.Binding
Imports Unique.Meta
Imports System.Drawing


Public Class SimpleDropdown
    Implements IValueList
    Private Class ListItem
        Public Property Display As String
        Public Property Value As Object
    End Class
    ''' <summary>
    ''' Holds every bound item, with the blank placeholder at position zero. The list box shows
    ''' either this list or a filtered copy of it.
    ''' </summary>
    Private _sourceList As New List(Of ListItem)

    Private _column As UltraGridColumn
    Private _uGrid As UltraGrid


    Private _keyUpDelegate As KeyEventHandler

    ''' <summary>
    ''' Filters with a case-sensitive substring test. Typing "an" keeps "Canada" but drops "ANGOLA".
    ''' The blank placeholder also drops out for any non-empty text, because an empty Display does
    ''' not contain it. The first remaining item is selected, or none when nothing matches.
    ''' </summary>
    Private Sub uGrid_KeyUp(sender As Object, e As KeyEventArgs)
        If _uGrid.ActiveCell Is Nothing Then Exit Sub
        If _uGrid.ActiveCell.Column Is _column Then
            Dim typing As String = _uGrid.ActiveCell.Text
            If String.IsNullOrEmpty(typing) Then
                ListBox1.DataSource = _sourceList
            Else
                ListBox1.DataSource = (From q In _sourceList Where q.Display.Contains(typing) Select q).ToList
            End If

            ListBox1.DisplayMember = "Display"
            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = 0
            Else
                ListBox1.SelectedIndex = -1
            End If
        End If
    End Sub

    Public Sub SetDataBinding(source As DataTable)
        _sourceList.Clear()
        ' String has no parameterless constructor, so it gets String.Empty. Any other ValueKEY
        ' type gets its default instance, such as 0 for Integer or Guid.Empty for Guid. This gives
        ' the blank item a value of the column's own type. The table must have ValueKEY and
        ' DataVALUE columns.
        _sourceList.Add(New ListItem With {.Value = If(source.Columns("ValueKEY").DataType Is GetType(String), CType(String.Empty, Object), Activator.CreateInstance(source.Columns("ValueKEY").DataType)), .Display = String.Empty})
        For Each row As DataRow In source.Rows
            ' Deleted rows are skipped because reading their field values throws.
            If row.RowState = DataRowState.Deleted Then Continue For
            _sourceList.Add(New ListItem With {.Display = Convert.ToString(row("DataVALUE")), .Value = row("ValueKEY")})
        Next
        ListBox1.DataSource = _sourceList
        ListBox1.DisplayMember = "Display"
        ' The delegate is created here, but Activate only attaches it when it exists. So
        ' SetDataBinding must run before the first Activate for filtering to work.
        If _keyUpDelegate Is Nothing Then
            _keyUpDelegate = AddressOf uGrid_KeyUp
        End If
    End Sub

    Private Property Owner As IValueListOwner

    Public Sub Activate(owner As IValueListOwner) Implements IValueList.Activate
        ' Re-activating for the same owner changes nothing, so the remembered column stays as it
        ' is.
        If Me.Owner Is owner Then Exit Sub


        Me.Owner = owner
        ' The owner's grid and the column of its active cell are the ones whose typing filters
        ' the list; the key-up handler is attached to that grid once.
        If _uGrid Is Nothing AndAlso _keyUpDelegate IsNot Nothing Then
            _uGrid = TryCast(owner.Control, UltraGrid)
            If _uGrid IsNot Nothing Then AddHandler _uGrid.KeyUp, _keyUpDelegate
        End If
        If _uGrid IsNot Nothing AndAlso _uGrid.ActiveCell IsNot Nothing Then _column = _uGrid.ActiveCell.Column

    End Sub


    Protected Sub OnCloseUp(sender As Object, e As EventArgs)
        Me.CloseUp()
    End Sub

    ''' <summary>
    ''' Closes the drop-down before telling the owner that the selection changed and the list
    ''' closed.
    ''' </summary>
    Public Sub CloseUp() Implements IValueList.CloseUp
        If Me.IsDroppedDown Then
            DropDownManager.CloseDropDown(Me.Owner)
            Me.Owner.OnSelectedItemChanged()
            Me.Owner.OnCloseUp()
        End If
    End Sub

    Public Sub DeActivate(owner As IValueListOwner) Implements IValueList.DeActivate
        If Me.Owner Is owner Then
            If Me.IsDroppedDown Then
                Me.CloseUp()
            End If
            Me.Owner = Nothing

        End If
    End Sub

    Public Function DropDown(editAreaInScreenCoords As Rectangle, index As Integer, text As String) As Boolean Implements IValueList.DropDown

        Dim size As New Size(Me.Width, Me.Height)
        ' Places the list directly under the edit area, at the control's own size.
        Dim location As New Point(editAreaInScreenCoords.Left, editAreaInScreenCoords.Bottom)
        DropDownManager.DropDown(Me.Owner, _
        Me, Me.Owner.EditControl, _
        New EventHandler(AddressOf Me.OnCloseUp), _
        editAreaInScreenCoords, size, location, False)

        Return False

    End Function

    Public Function GetText(index As Integer) As String Implements IValueList.GetText
        ' The index refers to the list box's current items, which may be a filtered subset of the
        ' source list.
        Return DirectCast(Me.ListBox1.Items(index), ListItem).Display
    End Function

    ''' <summary>
    ''' Copies the list box items at the time of the call, so every lookup sees the filter in effect
    ''' then.
    ''' </summary>
    Private Function GetListArray() As ListItem()
        Dim list(ListBox1.Items.Count - 1) As ListItem
        ListBox1.Items.CopyTo(list, 0)

        Return list
    End Function

    Public Function GetText(dataValue As Object, ByRef index As Integer) As String Implements IValueList.GetText
        Dim list() As ListItem = GetListArray()
        ' DBNull is matched as the blank first item's value, so an empty cell maps to that item.
        If dataValue Is DBNull.Value Then dataValue = If(_sourceList.Count > 0, _sourceList(0).Value, CType(Guid.Empty, Object))


        ' Nothing is returned, with index -1, when no item matches the value.
        Dim matchedItem As ListItem = list.Where(Function(i) CType(i.Value, IComparable).CompareTo(dataValue) = 0).FirstOrDefault
        If matchedItem Is Nothing Then
            index = -1
            Return Nothing
        End If
        ' Now, set the index.
        index = Array.IndexOf(list, matchedItem)

        Return matchedItem.Display

    End Function

    Public Function GetValue(index As Integer) As Object Implements IValueList.GetValue
        Return DirectCast(Me.ListBox1.Items(index), ListItem).Value
    End Function

    Public Function GetValue(text As String, ByRef index As Integer) As Object Implements IValueList.GetValue
        Dim list() As ListItem = GetListArray()
        ' Returns the first item whose text contains the given text, case-sensitively. Empty text
        ' matches the first visible item, which is the blank one when the list is unfiltered.
        Dim matchedItem As ListItem = list.Where(Function(i) i.Display.Contains(text)).FirstOrDefault
        If matchedItem Is Nothing Then
            index = -1
            Return Nothing
        End If
        index = Array.IndexOf(list, matchedItem)
        Return matchedItem.Value
    End Function

    Public Function GetValue(ByVal text As String, ByRef index As Integer, ByVal beginAtIndex As Integer, ByVal [partial] As Boolean) As Object Implements IValueList.GetValue
        Dim list() As ListItem = GetListArray()
        ' Searches only items strictly after beginAtIndex, so -1 searches from the start. Partial
        ' matching uses a substring test; otherwise the text must be equal.
        Dim matchedItem As ListItem = list.Where(Function(i) If([partial], i.Display.Contains(text), i.Display = text) AndAlso Array.IndexOf(list, i) > beginAtIndex).FirstOrDefault
        If matchedItem Is Nothing Then
            index = -1
            Return Nothing
        End If
        index = Array.IndexOf(list, matchedItem)
        Return matchedItem.Value
    End Function

    Public ReadOnly Property IsDroppedDown As Boolean Implements IValueList.IsDroppedDown
        Get
            If Me.Owner Is Nothing Then Return False
            Return DropDownManager.IsDroppedDown(Me.Owner)
        End Get
    End Property

    Public ReadOnly Property ItemCount As Integer Implements IValueList.ItemCount
        Get
            Return ListBox1.Items.Count()
        End Get
    End Property

    Public Event ListChanged As ValueListChangedEventHandler Implements IValueList.ListChanged

    Public Sub MoveFirstItemLastItem(last As Boolean) Implements IValueList.MoveFirstItemLastItem

    End Sub

    Public Sub MoveNextItemPreviousItem(previous As Boolean) Implements IValueList.MoveNextItemPreviousItem

    End Sub

    Public Sub ResolveItemAppearance(itemIndex As Integer, ByRef appData As AppearanceData, ByRef flags As AppearancePropFlags, componentRole As Infragistics.Win.AppStyling.ComponentRole) Implements IValueList.ResolveItemAppearance

    End Sub

    Public Sub ScrollPageUpPageDown(pageUp As Boolean) Implements IValueList.ScrollPageUpPageDown

    End Sub

    ''' <summary>
    ''' Maps straight to the list box selection, where -1 means nothing is selected.
    ''' </summary>
    Public Property SelectedItemIndex As Integer Implements IValueList.SelectedItemIndex
        Get
            Return ListBox1.SelectedIndex
        End Get
        Set(value As Integer)
            ListBox1.SelectedIndex = value
        End Set
    End Property

    Public ReadOnly Property ShouldDisplayImage As Boolean Implements IValueList.ShouldDisplayImage
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ShouldDisplayText As Boolean Implements IValueList.ShouldDisplayText
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SortByValue As Boolean Implements IValueList.SortByValue
        Get
            Return False
        End Get
    End Property

    Protected Sub DoDispose()
        ' Detaches the handler that Activate attached to the grid and drops the delegate.
        RemoveHandler _uGrid.KeyUp, _keyUpDelegate
        _keyUpDelegate = Nothing
    End Sub
End Class
