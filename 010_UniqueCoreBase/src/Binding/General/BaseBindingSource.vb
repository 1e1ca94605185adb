Imports System.ComponentModel
Imports Unique.CoreBase.Exceptions

Namespace Binding.General


   ''' <summary>
   ''' BindingList that reports item properties through ITypedList, so bound grids get T's browsable
   ''' properties rather than the list's own.
   ''' </summary>
   Public MustInherit Class BaseBindingSource(Of T)
      Inherits BindingList(Of T)
      Implements ITypedList
      Implements IDisposable


      Protected Sub New()

         ' The default name is T's simple type name. ListName can be replaced afterwards.
         ListName = GetType(T).Name

      End Sub


      Protected Overridable Function GetMasterPropertyList() As PropertyDescriptorCollection

         ' Properties marked Browsable(False) are left out.
         Return TypeDescriptor.GetProperties(GetType(T), {New BrowsableAttribute(True)})

      End Function
      Private Property MasterPropertyList() As PropertyDescriptorCollection

      Public Function GetItemProperties(listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
         ' Only top-level binding is supported; any non-empty accessor chain throws.
         If listAccessors IsNot Nothing AndAlso listAccessors.Length > 0 Then
            Throw New WelbeNexException("Multi-level binding is not currently supported in this context.")
         End If

         ' Built on the first call and cached for the life of the list. An override of
         ' GetMasterPropertyList is therefore consulted only once.
         If MasterPropertyList Is Nothing Then
            MasterPropertyList = GetMasterPropertyList()
         End If

         Dim itemProperties As PropertyDescriptorCollection = MasterPropertyList
         Return itemProperties
      End Function

      Public Property ListName() As String
      ''' <summary>
      ''' listAccessors are ignored; the same name is returned for every request.
      ''' </summary>
      Public Function GetListName(listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName
         Return ListName
      End Function

#Region " IDisposable Support "

      ' To detect redundant calls 
      Private disposedValue As Boolean

      ' IDisposable
      Protected Overridable Sub Dispose(disposing As Boolean)
         If Not Me.disposedValue Then
            If disposing Then
               ' No resources to dispose yet
            End If

            ' No shared resources to free yet
         End If
         ' Only sets the flag; there is nothing to release.
         Me.disposedValue = True
      End Sub

      ' This code added by Visual Basic to correctly implement the disposable 
      ' pattern.
      Public Sub Dispose() Implements IDisposable.Dispose
         ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
         Dispose(True)
         GC.SuppressFinalize(Me)
      End Sub

#End Region


   End Class
End Namespace
