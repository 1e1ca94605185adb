' A WPF editor window for an email template's event name, subject and body, all held in a
' ViewModel passed to the constructor and set as the window's DataContext. Both save buttons raise
' UpdateClicked with the model and read back a Cancel flag, and Save and Close closes only when no
' handler cancelled. Variable buttons insert a VariableItem's name into the body at the caret and
' copy the new text into the model. SetVariablesFromString builds that variable list from one
' comma-separated string.
Imports System.Windows
Imports System.Windows.Interop
Imports System.Windows.Controls.Primitives
Imports System.ComponentModel
Imports Unique.Utilities
Imports Unique.WPFToolKit.WPFControl
Imports WpfGrid = Unique.WPFToolKit.WPFControl.WpfDataGrid

Namespace WPFForm

    Public Class FrmEmailTemplateEditor

        Public Sub New(ByVal p_model As ViewModel)

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Forms.Integration.ElementHost.EnableModelessKeyboardInterop(Me)
            Me.ModelData = p_model
            Me.DataContext = Me.ModelData
        End Sub

        Private Property ModelData As ViewModel


        ''' <summary>
        ''' Handlers may set Cancel to reject the save. The result is True when nobody set it, which
        ''' includes the case of no handler at all, since Cancel starts as False.
        ''' </summary>
        Private Function SaveData(ByVal sender As Object) As Boolean
            Dim EventArgs As New UpdateEventArgs
            EventArgs.Model = Me.ModelData

            RaiseEvent UpdateClicked(sender, EventArgs)

            Return Not EventArgs.Cancel
        End Function




        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            SaveData(sender)
        End Sub

        Private Sub btnSaveAndClose_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            ' A cancelled save leaves the window open, so the user's edits stay on screen.
            If SaveData(sender) = True Then
                Me.Close()
            End If
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            Me.Close()
        End Sub

        ''' <summary>
        ''' The clicked element's DataContext must be a VariableItem, or DirectCast throws
        ''' InvalidCastException.
        ''' </summary>
        Private Sub btnVariable_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            Dim oTarget = DirectCast(sender, FrameworkElement)

            Dim oItem = DirectCast(oTarget.DataContext, VariableItem)

            Dim s As Integer = txtBody.SelectionStart

            ' Assigning SelectedText replaces any highlighted text, or inserts at the caret when
            ' nothing is selected.
            txtBody.SelectedText = oItem.Name

            ' Copies the edited text straight into the model so Body matches the box right after
            ' the insert.
            Me.ModelData.Body = txtBody.Text

            ' Moves the selection start back to where it was before the insert. For example, with
            ' the caret at 10, inserting a name leaves the selection starting at 10 again.
            txtBody.SelectionStart = s

        End Sub


        Class UpdateEventArgs
            Inherits EventArgs

            Public Property Cancel As Boolean

            Public Property Model As ViewModel

        End Class

        Class VariableItem

            Public Property Name As String

            Public Property ToolTip As String

        End Class


        ''' <summary>
        ''' Inherits DependencyObject so its registered properties can take part in WPF binding.
        ''' GUID and EventID are plain properties with no change notification.
        ''' </summary>
        Class ViewModel
            Inherits DependencyObject

            Public Property GUID As Guid

            Public Property EventID As String

            Public Shared ReadOnly EventNameProperty As DependencyProperty = _
                DependencyProperty.Register("EventName", GetType(String), GetType(FrmEmailTemplateEditor), New PropertyMetadata(String.Empty))

            Public Property EventName As String
                Get
                    Return StringManip.ObjectToString(GetValue(EventNameProperty))
                End Get
                Set(ByVal value As String)
                    SetValue(EventNameProperty, value)
                End Set
            End Property


            Public Shared ReadOnly IsEnabledProperty As DependencyProperty = _
                DependencyProperty.Register("IsEnabled", GetType(Boolean), GetType(FrmEmailTemplateEditor), New PropertyMetadata(True))

            Public Property IsEnabled As Boolean
                Get
                    ' Falls back to True, the same value as the registered default.
                    Return ConvHelper.TryBoolean(Me.GetValue(IsEnabledProperty), True)
                End Get
                Set(ByVal value As Boolean)
                    SetValue(IsEnabledProperty, value)
                End Set
            End Property

            Public Shared ReadOnly SubjectProperty As DependencyProperty = _
    DependencyProperty.Register("Subject", GetType(String), GetType(FrmEmailTemplateEditor), New PropertyMetadata(String.Empty))

            Public Property Subject As String
                Get
                    Return StringManip.ObjectToString(GetValue(SubjectProperty))
                End Get
                Set(ByVal value As String)
                    SetValue(SubjectProperty, value)
                End Set
            End Property

            Public Shared ReadOnly BodyProperty As DependencyProperty = _
DependencyProperty.Register("Body", GetType(String), GetType(FrmEmailTemplateEditor), New PropertyMetadata(String.Empty))

            Public Property Body As String
                Get
                    Return StringManip.ObjectToString(GetValue(BodyProperty))
                End Get
                Set(ByVal value As String)
                    SetValue(BodyProperty, value)
                End Set
            End Property

            ''' <summary>
            ''' Each comma-separated entry's first space splits the name from its tooltip. For
            ''' example, "Name Customer name,Date" gives Name with tooltip "Customer name", and Date
            ''' with no tooltip. An entry like " Date" after a comma gets an empty name and tooltip
            ''' "Date".
            ''' </summary>
            Public Sub SetVariablesFromString(ByVal varString As String)

                Dim varValues As String() = Split(varString, ",")

                Dim varList As New List(Of VariableItem)

                For Each varValue As String In varValues

                    Dim p As Integer = InStr(varValue, " ")

                    Dim varItem As New VariableItem

                    If p > 0 Then
                        varItem.Name = Mid(varValue, 1, p - 1)
                        varItem.ToolTip = Mid(varValue, p + 1)
                    Else
                        varItem.Name = varValue
                    End If
                    varList.Add(varItem)
                Next

                ' Assigns a new list rather than changing the old one, so the Variables property
                ' value is replaced.
                Me.Variables = varList

            End Sub

            Public Shared ReadOnly VariablesProperty As DependencyProperty = _
DependencyProperty.Register("Variables", GetType(List(Of VariableItem)), GetType(FrmEmailTemplateEditor), New PropertyMetadata(Nothing))

            Public Property Variables As List(Of VariableItem)
                Get
                    Return GetValue(VariablesProperty)
                End Get
                Set(ByVal value As List(Of VariableItem))
                    SetValue(VariablesProperty, value)
                End Set
            End Property

        End Class


        ''' <summary>
        ''' Raised only from SaveData. Every handler receives the same args object, so a Cancel set
        ''' by any one of them is seen by SaveData.
        ''' </summary>
        Public Event UpdateClicked(ByVal sender As Object, ByVal e As UpdateEventArgs)

    End Class


End Namespace
