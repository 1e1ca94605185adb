' Base collection for business objects built on BindingList, adding a parent link, a lazily
' created list of deleted items, and overridable security and validation hooks. Every Can*
' permission returns True here; derived lists override them, and BusinessList checks them before
' its gateway operations.
Imports System.ComponentModel

Namespace Core

    <Serializable()>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    Public MustInherit Class BaseList(Of BO As {IBase, IAncestor})
        Inherits BindingList(Of BO)
        Implements IAncestor
        Implements IBaseList
        Implements ISecurity


        Private _deletedItems As List(Of BO)

        ''' <summary>
        ''' Created on first read, so callers never get Nothing from this property.
        ''' </summary>
        Public ReadOnly Property DeletedItems() As List(Of BO)
            Get
                If _deletedItems Is Nothing Then
                    _deletedItems = New List(Of BO)
                End If
                Return _deletedItems
            End Get
        End Property


        Protected Overridable Sub AddSecurity()

        End Sub

        ''' <summary>
        ''' The private interface implementations forward to the protected overridable hooks, so
        ''' IBase callers reach a subclass override without the hooks being public.
        ''' </summary>
        Private Sub AddSecurity_() Implements IBase.AddSecurity
            AddSecurity()
        End Sub


        Protected Overridable Sub AddValidation()

        End Sub

        Private Sub AddValidation_() Implements IBase.AddValidation
            AddValidation()
        End Sub

        Private Function GetDtoName(boName As String) As String Implements IBase.GetDtoName

        End Function

        Public Property Parent As IAncestor Implements IAncestor.Parent

        ''' <summary>
        ''' Allows deletion by default; override it to restrict.
        ''' </summary>
        Public Overridable Function CanDelete() As Boolean Implements ISecurity.CanDelete
            Return True
        End Function

        Public Overridable Function CanInsert() As Boolean Implements ISecurity.CanInsert
            Return True
        End Function

        Public Overridable Function CanRead() As Boolean Implements ISecurity.CanRead
            Return True
        End Function

        Public Overridable Function CanUpdate() As Boolean Implements ISecurity.CanUpdate
            Return True
        End Function
    End Class

End Namespace
