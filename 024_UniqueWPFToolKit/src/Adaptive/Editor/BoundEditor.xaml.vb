' Chooses and hosts the concrete editor for a field object. Whenever DataElementName or DataValue
' changes, ManageEditorControl tests the value's type, builds the matching IBoundEditor, copies
' the three shared properties into it and places it in layoutRoot. The child keeps its own copies,
' so a later name or value change is not forwarded; it triggers a fresh child instead. A
' LabelVisibility change is pushed into the existing child.
Imports System.Windows
Imports System.Windows.Controls
Imports Unique.Bindable

Namespace Adaptive.Editor
    Partial Public Class BoundEditor
        Implements IBoundEditor

        Public Shared ReadOnly DataElementNameProperty As DependencyProperty = DependencyProperty.Register("DataElementName", GetType(Object), GetType(BoundEditor), New PropertyMetadata(AddressOf DataElementNameChanged))
        Public Shared ReadOnly DataValueProperty As DependencyProperty = DependencyProperty.Register("DataValue", GetType(Object), GetType(BoundEditor), New PropertyMetadata(AddressOf DataValueChanged))
        Public Shared ReadOnly LabelVisibilityProperty As DependencyProperty = DependencyProperty.Register("LabelVisibility", GetType(Visibility), GetType(BoundEditor), New PropertyMetadata(Visibility.Visible, AddressOf LabelVisibilityChanged))

        ''' <summary>
        ''' ChildEditor is the current hosted editor. It is Nothing before the first build or when
        ''' the value's type matched no branch.
        ''' </summary>
        Private Property ChildEditor As IBoundEditor

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub ManageEditorControl()
            ' Returns early while either property is Nothing, leaving any child built earlier in
            ' place. Since both change callbacks call here, setting DataElementName and then
            ' DataValue builds a child only on the second set.
            If DataElementName Is Nothing Then
                Return
            End If

            If DataValue Is Nothing Then
                Return
            End If

            ' The host leaves the tab order, so keyboard focus moves into the hosted editor.
            IsTabStop = False

            ' The first matching test wins, so a value matching several of these types gets the
            ' earliest editor. For example, a read-only field that is also an ISimpleField(Of
            ' String) shows as read-only text.
            If TypeOf DataValue Is IReadonlyField Then
                ChildEditor = New BoundReadonlyTextEditor
            ElseIf TypeOf DataValue Is IDropdownBase Then
                ChildEditor = New BoundDropdownTextEditor
            ElseIf TypeOf DataValue Is ISelectCustomData Then
                ChildEditor = New BoundSelectableTextEditor
            ElseIf TypeOf DataValue Is PasswordField Then
                ChildEditor = New BoundPasswordEditor
            ElseIf TypeOf DataValue Is ISimpleField(Of String) Then
                ChildEditor = New BoundTextEditor
            ElseIf TypeOf DataValue Is ISimpleField(Of Boolean) Then
                ChildEditor = New BoundCheckboxEditor
            Else
                ' An unrecognised type leaves no child, and the assignment to layoutRoot below
                ' then clears the displayed editor.
                ChildEditor = Nothing
            End If

            If ChildEditor IsNot Nothing Then
                ' This cast requires every editor created above to be a Control.
                CType(ChildEditor, Control).IsTabStop = False
                ' Values are copied once; the child is not bound to this host, so it sees later
                ' changes only by being rebuilt.
                ChildEditor.DataElementName = DataElementName
                ChildEditor.DataValue = DataValue
                ChildEditor.LabelVisibility = LabelVisibility
            End If

            layoutRoot.Content = ChildEditor
        End Sub

        Public Property DataElementName As Object Implements IBoundEditor.DataElementName
            Get
                Return GetValue(DataElementNameProperty)
            End Get
            Set(value As Object)
                SetValue(DataElementNameProperty, value)
            End Set
        End Property

        Private Shared Sub DataElementNameChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim source As BoundEditor = DirectCast(d, BoundEditor)

            source.ManageEditorControl()
        End Sub

        Public Property DataValue As Object Implements IBoundEditor.DataValue
            Get
                Return GetValue(DataValueProperty)
            End Get
            Set(value As Object)
                SetValue(DataValueProperty, value)
            End Set
        End Property

        Private Shared Sub DataValueChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim source As BoundEditor = DirectCast(d, BoundEditor)

            source.ManageEditorControl()
        End Sub

        Public Property LabelVisibility As Visibility Implements IBoundEditor.LabelVisibility
            Get
                Return GetValue(LabelVisibilityProperty)
            End Get
            Set(value As Visibility)
                SetValue(LabelVisibilityProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' LabelVisibility is the only property forwarded to an existing child without a rebuild.
        ''' With no child yet, the value is copied when the next one is built.
        ''' </summary>
        Private Shared Sub LabelVisibilityChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim source As BoundEditor = DirectCast(d, BoundEditor)

            If source.ChildEditor IsNot Nothing Then
                ' The write is skipped when the child already holds the same visibility.
                If source.ChildEditor.LabelVisibility <> source.LabelVisibility Then
                    source.ChildEditor.LabelVisibility = source.LabelVisibility
                End If
            End If
        End Sub

    End Class
End Namespace
