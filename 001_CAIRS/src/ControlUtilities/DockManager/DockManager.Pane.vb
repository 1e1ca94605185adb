' Wraps one dockable control pane so the layout code can list, look up and show panes. Caption and
' Key come from the wrapped pane and its control, and TextForGallery feeds CreateImageForGallery,
' which marks closed panes in both the text and the colors.
Imports System.Drawing
Imports Infragistics.Win.UltraWinDock
Imports Unique.Utilities

Namespace ControlUtilities.DockManager
	Public Class Pane

#Region " Constants "

		''' <summary>
		''' Every gallery image uses this fixed 64 by 48 pixel size, whether the pane is open or
		''' closed.
		''' </summary>
		Private Const mc_dataFillGalleryImageWidth As Integer = 64
		Private Const mc_dataFillGalleryImageHeight As Integer = 48

#End Region

#Region " Class-level Variables "

		Private m_Pane As DockableControlPane

#End Region

#Region " Constructors "

		Public Sub New(ByVal p_Pane As DockableControlPane)
			m_Pane = p_Pane
		End Sub

#End Region

#Region " Properties "

		Public ReadOnly Property zz As DockableControlPane
			Get
				Return m_Pane
			End Get
		End Property

		Public ReadOnly Property Caption As String
			Get
				Return zz.Text
			End Get
		End Property

		Public ReadOnly Property Key() As String
			Get
				' Joins the control name with its window handle, so a control named "grid" with
				' handle 1234 gives "grid1234". Controls that share a name still get different
				' keys.
				Return (zz.Control.Name & zz.Control.Handle.ToInt64.ToString())
			End Get
		End Property

#End Region

#Region " Gallery Items "

		''' <returns>A bitmap of the text on a line for the gallery in ribbon. Used for Navigation Paner Control Pane ribbon and for Dock Manager Ribbon</returns>
		Public Function CreateImageForGallery() As Bitmap
			Dim img As Bitmap

			' Closed panes get explicit white and dark gray colors, while open panes use the
			' helper's default colors.
			If zz.Closed Then
				img = ImageHelper.CreateBitmapFromText(TextForGallery, mc_dataFillGalleryImageWidth, mc_dataFillGalleryImageHeight, FontStyle.Regular, Color.White, Color.DarkGray)
			Else
				img = ImageHelper.CreateBitmapFromText(TextForGallery, mc_dataFillGalleryImageWidth, mc_dataFillGalleryImageHeight, FontStyle.Regular)
			End If
			Return img
		End Function

		''' <returns>Pane caption and also indicate if hidden</returns>
		Public ReadOnly Property TextForGallery() As String
			Get
				If zz.Closed Then
					Return (Caption & " (Hidden)")
				Else
					Return Caption
				End If
			End Get
		End Property

#End Region

#Region " To String "

		Public Overrides Function ToString() As String
			Return Caption
		End Function

#End Region

	End Class 'Pane
End Namespace 'CAIRS.ControlUtilities.DockManager
