' Typed list of business objects that exposes their bindable properties to data-binding consumers
' through ITypedList. The descriptors come from TransferFromSingleBO for the item type B. They are
' built lazily on first access and then cached for the life of the list instance. The display key
' defaults to the runtime list type's full name, and subclasses can override it.
Imports System.ComponentModel

Namespace BusinessBase
    Public MustInherit Class BusinessObjectList(Of B As BusinessObjectSingle)
        Inherits List(Of B)
        Implements ITypedList, IMasterPropertyList, IDisplayList

        Private m_masterPropertyList As List(Of PropertyDescriptor)

        Private ReadOnly Property MasterPropertyList() As List(Of PropertyDescriptor) Implements IMasterPropertyList.MasterPropertyList
            Get
                ' Built on first request only, so later calls to GetItemProperties reuse the same
                ' descriptor list. The descriptors always describe B itself, not derived types of
                ' individual items.
                If m_masterPropertyList Is Nothing Then m_masterPropertyList = GetMasterPropertyList()
                Return m_masterPropertyList
            End Get
        End Property

        Protected Function GetMasterPropertyList() As List(Of PropertyDescriptor)
            Dim transfer As New BO.Transfer.TransferFromSingleBO(Of B)
            Return transfer.GetPropertyList()
        End Function

        Private Function GetItemProperties(ByVal listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            ' Only top-level binding is supported. A non-empty accessor chain throws, while
            ' Nothing or an empty array returns the item descriptors.
            If listAccessors IsNot Nothing AndAlso listAccessors.Length > 0 Then Throw New ApplicationException("Multi-level binding is not currently supported in this context.")
            Dim propertyCollection As New PropertyDescriptorCollection(MasterPropertyList.ToArray())
            Return propertyCollection
        End Function

        Private Function GetListName(ByVal listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName
            Return String.Empty
        End Function

        Protected Overridable ReadOnly Property DisplayKey() As String Implements IDisplayList.DisplayKey
            Get
                Return Me.GetType().FullName
            End Get
        End Property
    End Class
End Namespace
