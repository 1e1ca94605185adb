' Bindable checklist row with a caption and a selected flag. Each setter raises PropertyChanged
' with the property's name so WPF bindings refresh, and the factory methods create rows that start
' checked or unchecked.
Imports System.ComponentModel

Public Class ChecklistViewModel
    Implements INotifyPropertyChanged

    Public Shared Function NewSelected(caption As String) As ChecklistViewModel
        Dim item = ChecklistViewModel.NewUnselected(caption)
        ' Sets Selected through the property, so a change notification is raised, whereas
        ' NewUnselected leaves the field at its default False.
        item.Selected = True
        Return item
    End Function

    Public Shared Function NewUnselected(caption As String) As ChecklistViewModel
        Dim item As New ChecklistViewModel
        item.Caption = caption
        Return item
    End Function

    Private m_caption As String

    Public Property Caption() As String
        Get
            Return Me.m_caption
        End Get

        Set(ByVal value As String)
            Me.m_caption = value
            OnPropertyChanged("Caption")
        End Set
    End Property

    Private m_selected As Boolean

    Public Property Selected() As Boolean
        Get
            Return Me.m_selected
        End Get

        Set(ByVal value As Boolean)
            Me.m_selected = value
            ' Raised on every assignment, even when the value is unchanged.
            OnPropertyChanged("Selected")
        End Set
    End Property

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    Private Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
