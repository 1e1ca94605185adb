''' <summary>
''' Records the bounds of a menu form and computes where another form should go so that it is
''' centred on that menu. When the menu is minimized it uses the menu's normal location and size,
''' otherwise its current ones. Each getter centres on one axis using integer division: with Top
''' 100, Heigth 600 and a 200-high form, the result is 100 + 300 - 100 = 300. A negative result is
''' set to 0 only when it is also smaller than the menu's own edge.
''' </summary>
Public Class MenuPositionHelper 

    ''' <summary>
    ''' The purpose of this class is to help positioning new windows within the borders or the last menu window
    ''' </summary>
    Private Sub New(ByVal menu As FrmMenu)

        If menu.FormWindowState = FormWindowState.Minimized Then
            Me.Left = menu.NormalLocation.X
            Me.Top = menu.NormalLocation.Y
            Me.Width = menu.NormalSize.Width
            Me.Heigth = menu.NormalSize.Height
        Else
            Me.Left = menu.Location.X
            Me.Top = menu.Location.Y
            Me.Width = menu.Width
            Me.Heigth = menu.Height
        End If

    End Sub

    Public Shared Function GetMenuPosition(ByVal menu As FrmMenu) As MenuPositionHelper
        Return New MenuPositionHelper(menu)
    End Function

    Property Left As Integer
    Property Top As Integer
    Property Width As Integer
    Property Heigth As Integer

    Public Function PositionFormGetTop(ByVal frmHeight As Integer) As Integer
        Dim calculatedTop As Integer = Me.Top + (Me.Heigth \ 2) - frmHeight \ 2
        If calculatedTop < 0 AndAlso calculatedTop < Me.Top Then
            calculatedTop = 0
        End If

        Return calculatedTop
    End Function

    Public Function PositionFormGetLeft(ByVal frmWidth As Integer) As Integer
        Dim calculatedleft As Integer = Me.Left + (Me.Width \ 2) - frmWidth \ 2
        If calculatedleft < 0 AndAlso calculatedleft < Me.Left Then
            calculatedleft = 0
        End If

        Return calculatedleft
    End Function

End Class
