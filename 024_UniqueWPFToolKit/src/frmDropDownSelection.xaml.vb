' Shows a modal window with one combo box filled from any sequence and returns the picked item, or
' Nothing on cancel. ShowSelection creates a window and calls ShowForm, which binds the items,
' blocks in ShowDialog and then reads the Result set by the Select or Cancel handler.
#Region "Using Statements"
Imports System.Windows
#End Region

''' <summary>
''' Interaction logic for frmDropDownSelection.xaml
''' </summary>
Public Class FrmDropdownSelection

#Region "PROPERTIES"

    Public Property Result As Object


#End Region

#Region "FUNCTIONS & SUBROUTINES"

    Public Sub New()
        InitializeComponent()
        ' Lets the window receive keyboard input when it is opened from a Windows Forms host.
        System.Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(Me)
    End Sub

    Public Shared Function ShowSelection(ByVal dataSource As IEnumerable) As Object
        Return DoShowSelection(dataSource)
    End Function
    ''' <summary>
    ''' Casts the picked object to T. A cancel gives Nothing, which becomes T's default when T is a
    ''' value type.
    ''' </summary>
    Public Shared Function ShowSelection(Of T)(ByVal dataSource As IEnumerable(Of T)) As T
        Dim selection As Object = DoShowSelection(dataSource)
        Return DirectCast(selection, T)
    End Function

    Private Shared Function DoShowSelection(ByVal dataSource As IEnumerable) As Object
        Dim form As New FrmDropdownSelection()
        form.ShowForm(dataSource)
        Return form.Result
    End Function

    Public Function ShowForm(Of T)(ByVal dataSource As IEnumerable(Of T)) As T
        DoShowForm(dataSource)
        Return DirectCast(Result, T)
    End Function

    Public Function ShowForm(dataSource As IEnumerable) As Object
        Return DoShowForm(dataSource)
    End Function

    Private Function DoShowForm(ByVal dataSource As IEnumerable) As Object
        Me.cboSelection.ItemsSource = dataSource
        Me.ShowDialog()
        Return Me.Result
    End Function

    ''' <summary>
    ''' Result is assigned before the check, so with nothing picked the window stays open and Result
    ''' stays Nothing.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Result = Me.cboSelection.SelectedItem
        If Me.Result Is Nothing Then
            MessageBox.Show("Please make a selection before proceeding.", "No Selection", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk)
        Else
            Me.DialogResult = True
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Result = Nothing
        Me.DialogResult = False
        Me.Close()
    End Sub

#End Region

End Class
