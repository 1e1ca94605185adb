' Exposes a list of PropertyDescriptor objects; IDropdownList.LoadPage returns its pages as this
' type.
Namespace BusinessBase
Public Interface IMasterPropertyList
    ReadOnly Property MasterPropertyList As List(Of System.ComponentModel.PropertyDescriptor)
End Interface
End Namespace
