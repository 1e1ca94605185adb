' Lets a binding expose a property that need not exist as a real member of componentType. The
' constructor fixes the name, component type and property type, and every read and write goes
' through the stored delegates. A write calls the set delegate and then raises the value-changed
' notification; reset and serialization are switched off.
Imports System.ComponentModel
Namespace Binding.General
   ''' <summary>
   ''' Describes a property of componentType by name and type, and reads and writes it through the
   ''' delegates given. Without a set delegate the property is read-only.
   ''' </summary>
   Public Class DynamicPropertyDescriptor
      Inherits PropertyDescriptor

      Private m_componentType As Type
      Private m_propertyType As Type
      Private m_getValue As DynamicGetValue
      Private m_setValue As DynamicSetValue

      Public Sub New(ByVal componentType As Type, ByVal name As String, ByVal propertyType As Type, ByVal getDelegate As DynamicGetValue, ByVal setDelegate As DynamicSetValue)
         ' Name, which the read-only error message below uses, comes from the member descriptor
         ' built here from the name argument.
         MyBase.New(New BaseMemberDescriptor(name))
         m_componentType = componentType
         m_propertyType = propertyType
         m_getValue = getDelegate
         m_setValue = setDelegate
      End Sub

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return m_componentType
         End Get
      End Property

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return m_propertyType
         End Get
      End Property

      Public Overrides ReadOnly Property IsReadOnly() As Boolean
         Get
            Return m_setValue Is Nothing
         End Get
      End Property

      Public Overrides Function GetValue(ByVal component As Object) As Object
         ' The value comes straight from the get delegate on each call; nothing is cached.
         Return m_getValue(component)
      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
         If m_setValue Is Nothing Then Throw New NotSupportedException("The property, " & Name & ", is read-only.")
         m_setValue(component, value)
         ' This runs only after the setter returns, so handlers added through AddValueChanged see
         ' the new value. A setter that throws skips the notification.
         OnValueChanged(component, EventArgs.Empty)
      End Sub

      Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
         Return False
      End Function

      Public Overrides Sub ResetValue(ByVal component As Object)
      End Sub

      ''' <summary>
      ''' False keeps designers and serializers from persisting values read through the delegates.
      ''' </summary>
      Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
         Return False
      End Function
   End Class
End Namespace
