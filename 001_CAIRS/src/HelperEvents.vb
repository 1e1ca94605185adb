' Collects cleanup actions and runs them when a form raises Disposed, FormClosing or FormClosed,
' or when Finish is called directly. Each subclass picks the event, and the base binds it in the
' constructor only if a form is given. Finish runs the actions in the order added, unbinds the
' handler, drops the form and empties the list, so a second Finish runs nothing.
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities
Imports System.Windows.Forms
Public MustInherit Class BaseFinalizeMethodList
	Inherits List(Of System.Action)

	Protected m_frm As Form

	Protected MustOverride Sub BindEvent()
	Protected MustOverride Sub UnbindEvent()

	Public Sub New(Optional ByVal frm As Form = Nothing)
		If frm IsNot Nothing Then
			m_frm = frm
			BindEvent()
		End If
	End Sub
	Protected Sub EventHandlerMethod(ByVal sender As Object, ByVal e As EventArgs)
		Finish()
	End Sub
	Public Sub Finish()
		For Each item As System.Action In Me
			item.Invoke()
		Next
		If m_frm IsNot Nothing Then
			' UnbindEvent reads m_frm, so it must run before the field is set to Nothing.
			UnbindEvent()
			m_frm = Nothing
		End If
		Me.Clear()
	End Sub
End Class

Public Class DisposedMethodList
	Inherits BaseFinalizeMethodList

	''' <summary>
	''' Only this subclass lets the form be omitted, which leaves an explicit Finish call as the
	''' sole trigger.
	''' </summary>
	Public Sub New(Optional ByVal frm As Form = Nothing)
		MyBase.New(frm)
	End Sub
	Protected Overrides Sub BindEvent()
		AddHandler m_frm.Disposed, AddressOf EventHandlerMethod
	End Sub
	Protected Overrides Sub UnbindEvent()
		RemoveHandler m_frm.Disposed, AddressOf EventHandlerMethod
	End Sub
End Class

Public Class FormClosingMethodList
	Inherits BaseFinalizeMethodList

	Public Sub New(ByVal frm As Form)
		MyBase.New(frm)
	End Sub
	Protected Overrides Sub BindEvent()
		AddHandler m_frm.FormClosing, AddressOf EventHandlerMethod
	End Sub
	Protected Overrides Sub UnbindEvent()
		RemoveHandler m_frm.FormClosing, AddressOf EventHandlerMethod
	End Sub
End Class

Public Class FormClosedMethodList
	Inherits BaseFinalizeMethodList

	Public Sub New(ByVal frm As Form)
		MyBase.New(frm)
	End Sub
	Protected Overrides Sub BindEvent()
		AddHandler m_frm.FormClosed, AddressOf EventHandlerMethod
	End Sub
	Protected Overrides Sub UnbindEvent()
		RemoveHandler m_frm.FormClosed, AddressOf EventHandlerMethod
	End Sub
End Class
