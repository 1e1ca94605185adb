' Adapts a strongly typed get/set pair to the untyped PropertyDescriptor contract used by data
' binding. The untyped GetValue and SetValue overrides cast the component to CompType and forward
' it to the MustOverride typed overloads that a subclass supplies. ComponentType and PropertyType
' report the two generic arguments. BaseMemberDescriptor carries the name, and its DisplayName
' returns that name, so the display name and the property name are the same string.
Imports System.ComponentModel
Namespace Binding.General
   Public MustInherit Class BasePropertyDescriptor(Of CompType, PropType)
      Inherits PropertyDescriptor

      Private m_isReadOnly As Boolean
      Protected MustOverride Overloads Function GetValue(ByVal component As CompType) As Object
      Protected MustOverride Overloads Sub SetValue(ByVal component As CompType, ByVal value As Object)

      Public Sub New(ByVal displayName As String, ByVal p_isReadOnly As Boolean)
         ' displayName becomes the descriptor's Name as well.
         MyBase.New(New BaseMemberDescriptor(displayName))
         m_isReadOnly = p_isReadOnly
      End Sub

      ''' <summary>
      ''' Reset is not supported: this always returns False, and ResetValue does nothing.
      ''' </summary>
      Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
         Return False
      End Function

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return GetType(CompType)
         End Get
      End Property

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return Me.GetValue(CastComponent(component))
      End Function

      Public Overrides ReadOnly Property IsReadOnly() As Boolean
         Get
            Return m_isReadOnly
         End Get
      End Property

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return GetType(PropType)
         End Get
      End Property

      Public Overrides Sub ResetValue(ByVal component As Object)
         ' no-op
      End Sub

      Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
         Me.SetValue(CastComponent(component), value)
      End Sub

      ''' <summary>
      ''' Always True, so every value is reported as worth serializing.
      ''' </summary>
      Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
         Return True
      End Function

      Private Function CastComponent(ByVal component As Object) As CompType
         ' DirectCast throws InvalidCastException when the component is not a CompType.
         Return DirectCast(component, CompType)
      End Function
   End Class

   Public Class BaseMemberDescriptor
      Inherits MemberDescriptor

      Public Sub New(ByVal displayName As String)
         MyBase.New(displayName)
      End Sub

      Public Overrides ReadOnly Property DisplayName() As String
         Get
            Return Name
         End Get
      End Property
   End Class
End Namespace
