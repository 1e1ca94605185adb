' Hit-testing helpers for an Infragistics UltraGrid. They turn a mouse point into client
' coordinates when needed, find the UI element at that point, and read the column or row context
' from it. GetColumnFromPoint and GetRowFromPoint both rely on GetElementFromPoint. The row lookup
' also returns Nothing over a column header or its caption text.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Drawing

Namespace UICore.Utilities
Friend Class UltraGridHelper
    Public Sub New()
    End Sub

    Public Shared Function GetElementFromPoint(ByVal p_ultraGrid As UltraGrid, ByVal mouseLocation As Point, ByVal isScreenCoordinate As Boolean) As UIElement
        Dim coordinatesInClientSystem As Point

        ' Points taken from mouse events are usually already client coordinates, so pass
        ' isScreenCoordinate as False for them.
        If isScreenCoordinate Then
            coordinatesInClientSystem = p_ultraGrid.PointToClient(mouseLocation)
        Else
            coordinatesInClientSystem = mouseLocation
        End If

        Return p_ultraGrid.DisplayLayout.UIElement.ElementFromPoint(coordinatesInClientSystem)
    End Function

    Public Shared Function GetColumnFromPoint(ByVal p_ultraGrid As UltraGrid, ByVal mouseLocation As Point, ByVal isScreenCoordinate As Boolean, Optional ByVal checkParentElements As Boolean = True) As UltraGridColumn
        Dim elemUnderMouse As UIElement
        elemUnderMouse = UltraGridHelper.GetElementFromPoint(p_ultraGrid, mouseLocation, isScreenCoordinate)

        If elemUnderMouse Is Nothing Then
            Return Nothing
        End If

        ' When checkParentElements is True, the lookup also walks up the element's parents. The
        ' result is Nothing when no column context is found.
        Return elemUnderMouse.GetContext(GetType(UltraGridColumn), checkParentElements)
    End Function

    Public Shared Function GetRowFromPoint(ByVal p_ultraGrid As UltraGrid, ByVal mouseLocation As Point, ByVal isScreenCoordinate As Boolean, Optional ByVal checkParentElements As Boolean = True) As UltraGridRow
        Dim ElemUnderMouse As Infragistics.Win.UIElement
        ElemUnderMouse = UltraGridHelper.GetElementFromPoint(p_ultraGrid, mouseLocation, isScreenCoordinate)

        ' A Nothing element makes IsHeaderElement return False, because both TryCasts yield
        ' Nothing, and the following check then catches it.
        If IsHeaderElement(ElemUnderMouse) = True Then
            Return Nothing
        End If

        If ElemUnderMouse Is Nothing Then
            Return Nothing
        Else
            Dim row As UltraGridRow = _
                CType(ElemUnderMouse.GetContext(GetType(UltraGridRow), checkParentElements), UltraGridRow)

            Return row
        End If
    End Function

    Private Shared Function IsHeaderElement(element As UIElement) As Boolean

        Dim headerElement As HeaderUIElement = TryCast(element, HeaderUIElement)
        If headerElement IsNot Nothing Then
            Return True
        End If

        ' Caption text counts as a header only when its direct parent is a HeaderUIElement;
        ' grandparents are not examined.
        Dim captionUIElement As TextUIElement = TryCast(element, TextUIElement)
        If captionUIElement IsNot Nothing Then
            Dim parentElem As UIElement = captionUIElement.Parent
            If TypeOf (parentElem) Is HeaderUIElement Then
                Return True
            End If
        End If

        Return False
    End Function

End Class
End Namespace
