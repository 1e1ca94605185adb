' Reflection helpers that act on business objects whose type is known only at run time.
' SaveProperty and DeleteProperty call Save or Delete on a property's current value and store what
' the call returns back into the property. Template builds an instance through a parameterless
' constructor, which may be non-public.
Imports System.Reflection
Imports Unique.Extensions.ReflectionExtensions

Namespace Invocation
	Public Class InvokeBusinessBase

		Public Shared Sub SaveProperty(ByVal objProperty As Core.IPropertyDetail)
			Dim methodInfo As MethodInfo = GetBOInstanceMethod(objProperty, "Save")
			' The method is looked up on the interface, so it runs through the value's
			' implementation of IBusinessBase(Of T). The return value replaces the property value,
			' so Save or Delete may hand back a different object.
			Dim results = methodInfo.Invoke(objProperty.ObjectValue, Nothing)
			objProperty.ObjectValue = results
		End Sub

		Public Shared Sub DeleteProperty(ByVal objProperty As Core.IPropertyDetail)
			Dim methodInfo As MethodInfo = GetBOInstanceMethod(objProperty, "Delete")
			Dim results = methodInfo.Invoke(objProperty.ObjectValue, Nothing)
			objProperty.ObjectValue = results
		End Sub

		Private Shared Function GetBOInstanceMethod(ByVal objProperty As Core.IPropertyDetail, ByVal methodName As String) As MethodInfo
			' MakeGenericType throws ArgumentException if the property's ValueType does not meet
			' the interface's type constraints.
			Dim boType As Type = GetType(Base.IBusinessBase(Of )).MakeGenericType(objProperty.ValueType)
			Return boType.GetMethod(methodName)
		End Function


		Public Shared Function Template(ByVal BOType As Type) As Object
			' True allows a private or protected parameterless constructor; a type without a
			' parameterless constructor makes CreateInstance throw.
			Dim obj As Object = Activator.CreateInstance(BOType, True)
			Return obj
		End Function

		Public Shared Function Template(Of BO As IBusinessBase(Of BO))() As BO
			Dim obj As Object = Template(GetType(BO))
			Return CType(obj, BO)
		End Function

	End Class

End Namespace
