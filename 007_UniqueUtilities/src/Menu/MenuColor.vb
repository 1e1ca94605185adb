' Holds the color scheme for menus and forms: foreground and background palettes indexed by enums,
' plus a per-menu color list that fills as menu items are registered. The constructor must run
' first, because it sizes the palette arrays and seeds them with system colors. ColorAnyForm then
' walks a form's control tree and paints each control from the palettes, choosing colors by the
' control's type and its parent's color.
Imports System.Windows.Forms

Namespace Menu
Public Class MenuColor

	Public Enum EnumForeColors
		Standard
		Highlight
		ErrorText
		Help
	End Enum

	Public Enum EnumBackColors
		Standard
		Box
		Highlight
		Button
	End Enum

	Public Const EnumForeColorUbound = EnumForeColors.Help
	Public Const EnumBackColorUbound = EnumBackColors.Button
	Private m_ForeColor() As System.Drawing.Color
	Private m_BackColor() As System.Drawing.Color
	Private m_DefForeColor() As System.Drawing.Color
	Private m_DefBackColor() As System.Drawing.Color


	''' <summary>
	''' One-based VB Collection of registered MenuItem objects keyed by MenuItem.Name; an item's
	''' position in it matches its slot in m_MenuColor.
	''' </summary>
	Private m_ColMenuColors As New Collection

	Public Function AddMenuColor(ByVal MenuItem As MenuItem) As Integer

		' A second item with the same Name makes Collection.Add throw before the color array is
		' touched.
		m_ColMenuColors.Add(MenuItem, MenuItem.Name)

		' Grows the array so its top index equals the new count, leaving slot 0 unused; for
		' example, the first item gives Count 1 and an array of 0 to 1, slot 1 gets its
		' DefaultColor, and 1 is returned.
		ReDim Preserve m_MenuColor(m_ColMenuColors.Count)
		m_MenuColor(m_ColMenuColors.Count) = MenuItem.DefaultColor

		AddMenuColor = m_ColMenuColors.Count
	End Function

	Default Public Property BackColor(ByVal WhichColor As EnumBackColors) As System.Drawing.Color
		Set(ByVal Value As System.Drawing.Color)
			m_BackColor(WhichColor) = Value
		End Set
		Get
			BackColor = m_BackColor(WhichColor)
		End Get
	End Property

	Public Sub ColorAnyForm(ByVal Frm As Form)
		Frm.BackColor = BackColor(EnumBackColors.Standard)
		Frm.ForeColor = ForeColor(EnumForeColors.Standard)
		ColorContainedControls(Frm.Controls)
	End Sub

	''' <summary>
	''' Recurses through the tree. Every control gets the Standard fore color. Buttons get the
	''' Button back color and are not descended into. Group boxes alternate, taking Box when the
	''' parent is Standard and Standard otherwise. Other controls copy the parent's back color, so
	''' the parent must be colored first. For example, a group box on a Standard form becomes Box,
	''' and a group box nested inside it becomes Standard.
	''' </summary>
	Private Sub ColorContainedControls(ByVal ContainedControls As System.Windows.Forms.Control.ControlCollection)
		Dim ContainedControl As System.Windows.Forms.Control
		Dim IsGroup As Boolean
		Dim IsButton As Boolean
		For Each ContainedControl In ContainedControls
			IsButton = False
			IsGroup = False
			Select Case True
				Case TypeOf ContainedControl Is GroupBox
					IsGroup = True
				Case TypeOf ContainedControl Is Button
					IsButton = True
					ContainedControl.BackColor = Me.BackColor(EnumBackColors.Button)
					ContainedControl.ForeColor = ForeColor(EnumForeColors.Standard)
				Case Else
					IsButton = False
					IsGroup = False
			End Select
			ContainedControl.ForeColor = ForeColor(EnumForeColors.Standard)
			If Not IsButton Then
				If IsGroup Then
					If ContainedControl.Parent.BackColor.Equals(BackColor(EnumBackColors.Standard)) Then
						ContainedControl.BackColor = Me.BackColor(EnumBackColors.Box)
					Else
						ContainedControl.BackColor = BackColor(EnumBackColors.Standard)
					End If
				Else
					ContainedControl.BackColor = ContainedControl.Parent.BackColor
				End If
				ColorContainedControls(ContainedControl.Controls)
			End If
		Next
	End Sub

	Public ReadOnly Property ColorIndex(ByVal MenuName As String) As Integer
		Get
			Return CType(m_ColMenuColors.Item(MenuName), MenuItem).ColorIndex
		End Get
	End Property

	Property ForeColor(ByVal WhichColor As EnumForeColors) As System.Drawing.Color
		Set(ByVal Value As System.Drawing.Color)
			m_ForeColor(WhichColor) = Value
		End Set
		Get
			Return m_ForeColor(WhichColor)
		End Get
	End Property

	Private m_MenuColor() As System.Drawing.Color

	Public Property MenuColor(ByVal Index As Integer) As System.Drawing.Color
		Set(ByVal Value As System.Drawing.Color)
			m_MenuColor(Index) = Value
		End Set
		Get
			' Index 0 is the unused slot, so it reports Black instead of reading the array.
			If Index = 0 Then
				Return System.Drawing.Color.Black
			Else
				Return m_MenuColor(Index)
			End If
		End Get
	End Property

	Public Property MenuColor(ByVal MenuName As String) As System.Drawing.Color
		Set(ByVal Value As System.Drawing.Color)
			m_MenuColor(ColorIndex(MenuName)) = Value
		End Set
		Get
			Return m_MenuColor(ColorIndex(MenuName))
		End Get
	End Property

	Public Sub New()
		' Dimensioned to the last enum value, so there is one slot per member; this must come
		' before the property writes, which index into the array.
		ReDim m_ForeColor(EnumForeColors.Help)
		Me.ForeColor(EnumForeColors.Standard) = System.Drawing.SystemColors.ControlText
		Me.ForeColor(EnumForeColors.Highlight) = System.Drawing.SystemColors.HighlightText
		Me.ForeColor(EnumForeColors.Help) = System.Drawing.SystemColors.InfoText
		Me.ForeColor(EnumForeColors.ErrorText) = Drawing.Color.Crimson
		m_DefForeColor = m_ForeColor

		ReDim m_BackColor(EnumBackColors.Button)
		Me.BackColor(EnumBackColors.Standard) = System.Drawing.SystemColors.Window
		BackColor(EnumBackColors.Box) = System.Drawing.SystemColors.ControlLight
		BackColor(EnumBackColors.Highlight) = System.Drawing.SystemColors.Highlight
		BackColor(EnumBackColors.Button) = System.Drawing.SystemColors.Control
		m_DefBackColor = m_BackColor

		ReDim m_MenuColor(0)
	End Sub

End Class
End Namespace
