Imports System.Windows.Forms

''' <summary>An edit window (an MDI container) shows its details form as a maximized MDI child that settles.</summary>
Public Class EditWindowLayoutTests

    Private Class EditWindow
        Inherits CAIRS.CAIRSMainFormBase
        Public Sub New()
            IsMdiContainer = True
        End Sub
        Public Sub ShowDetails(ByVal details As Form)
            ShowSubForm(details)
        End Sub
    End Class

    Private Shared Sub Pump()
        For i As Integer = 1 To 40
            Application.DoEvents()
            Threading.Thread.Sleep(25)
        Next
    End Sub

    <Fact>
    Public Sub TheDetailsFormStopsResizingOnceShown()
        Using frm As New EditWindow With {.Size = New Drawing.Size(640, 480)}, details As New Form
            Dim resizes As Integer
            ' A layout loop keeps resizing the child; past 200 resizes it is undocked so the test ends.
            AddHandler details.SizeChanged, Sub()
                                                resizes += 1
                                                If resizes > 200 Then details.Dock = DockStyle.None
                                            End Sub
            frm.Show()
            frm.ShowDetails(details)
            Pump()
            Assert.True(resizes < 50, resizes & " resizes")
            Dim settled As Integer = resizes
            Pump()
            Assert.Equal(settled, resizes)
            Assert.Equal(FormWindowState.Maximized, details.WindowState)
        End Using
    End Sub

End Class
