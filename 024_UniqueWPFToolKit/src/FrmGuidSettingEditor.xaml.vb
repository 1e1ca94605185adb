' A window that edits one ViewModel through data binding and lets the caller decide whether an
' update is accepted. The constructor binds the model to grdContent, so edits go straight into its
' dependency properties. Update raises UpdateClicked with that same model, and the window closes
' unless a handler sets Cancel. Cancel closes the window without raising any event.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Controls

''' <summary>
''' Interaction logic for FrmGuidSettingEditor.xaml
''' </summary>
Partial Public Class FrmGuidSettingEditor
    Inherits Window

    Public Sub New(model As ViewModel)

        ' This call is required by the designer.
        InitializeComponent()
        ' Kept in ModelData and used as DataContext, so the bindings inside grdContent read and
        ' write this exact instance.
        Me.ModelData = model
        Me.grdContent.DataContext = Me.ModelData
        ' Lets keyboard input reach this WPF window when it is shown modelessly from a Windows
        ' Forms host.
        Integration.ElementHost.EnableModelessKeyboardInterop(Me)
    End Sub

    Private Property ModelData As ViewModel

#Region "Update Event"
    Private Sub btnUpdate_Click(sender As Object, e As RoutedEventArgs)
        ' The args carry the bound model itself, so handlers see the user's current edits rather
        ' than a copy.
        Dim _args As New UpdateEventArgs With {.Model = Me.ModelData}
        RaiseEvent UpdateClicked(sender, _args)

        ' With no handlers, or handlers that leave Cancel False, the window closes. A handler that
        ' sets Cancel keeps it open for further edits.
        If _args.Cancel Then Return
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)
        Me.Close()
    End Sub

    Public Class UpdateEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
        Public Property Model As ViewModel
    End Class
#End Region

#Region "View Model"
    ''' <summary>
    ''' A DependencyObject, so the bound controls get change notification from its properties
    ''' without INotifyPropertyChanged.
    ''' </summary>
    Public Class ViewModel
        Inherits System.Windows.DependencyObject

        Public Shared ReadOnly TitleProperty As DependencyProperty = DependencyProperty.Register("Title", GetType(String), GetType(FrmGuidSettingEditor), New PropertyMetadata(Nothing))
        Public Property Title As String
            Get
                ' Convert.ToString turns the Nothing default into an empty string, so an unset
                ' Title reads as "".
                Return Convert.ToString(GetValue(TitleProperty))
            End Get
            Set(value As String)
                SetValue(TitleProperty, value)
            End Set
        End Property

        Public Shared ReadOnly FieldNameProperty As DependencyProperty = DependencyProperty.Register("FieldName", GetType(String), GetType(FrmGuidSettingEditor), New PropertyMetadata(Nothing))
        Public Property FieldName As String
            Get
                Return Convert.ToString(GetValue(FieldNameProperty))
            End Get
            Set(value As String)
                SetValue(FieldNameProperty, value)
            End Set
        End Property

        Public Shared ReadOnly ItemsSourceProperty As DependencyProperty = DependencyProperty.Register("ItemsSource", GetType(List(Of String)), GetType(FrmGuidSettingEditor), New PropertyMetadata(Nothing))
        Public Property ItemsSource As List(Of String)
            Get

                ' Unlike the string properties, this returns Nothing when unset.
                Return DirectCast(GetValue(ItemsSourceProperty), List(Of String))
            End Get
            Set(value As List(Of String))
                SetValue(ItemsSourceProperty, value)
            End Set
        End Property

        Public Shared ReadOnly CurrentValueProperty As DependencyProperty = DependencyProperty.Register("CurrentValue", GetType(String), GetType(FrmGuidSettingEditor), New PropertyMetadata(Nothing))
        Public Property CurrentValue As String
            Get
                Return Convert.ToString(GetValue(CurrentValueProperty))
            End Get
            Set(value As String)
                SetValue(CurrentValueProperty, value)
            End Set
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Raised only by btnUpdate_Click and handled synchronously, so Cancel is read after every
    ''' handler has run.
    ''' </summary>
    Public Event UpdateClicked(sender As Object, e As UpdateEventArgs)
End Class
