Imports System.Text.RegularExpressions
Imports System.IO
Imports Microsoft.ExceptionMessageBox

Public Class HtmlBox

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Me.SaveFileDialog1.FileName = Regex.Replace(Me.Text, "[" & Regex.Escape(New String(Path.GetInvalidFileNameChars())) & "]", "")
        If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            File.WriteAllText(Me.SaveFileDialog1.FileName, Me.WebBrowser1.DocumentText)
        End If
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Public Property ShowMenuBar() As Boolean
        Get
            Return Me.MenuStrip1.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.MenuStrip1.Visible = value
        End Set
    End Property

    Public Property HtmlText(Optional ByVal p_ApplyIEFix As Boolean = True) As String
        Get
            Return Me.WebBrowser1.DocumentText
        End Get
        Set(ByVal value As String)
            If Me Is Nothing OrElse Me.IsDisposed Then Exit Property
            If p_ApplyIEFix Then
                Me.WebBrowser1.DocumentText = ApplyIEFix(value)
            Else
                Me.WebBrowser1.DocumentText = value
            End If
        End Set
    End Property

    Public Overloads Shared Function ApplyIEFix(ByVal HTML As String) As String
        If String.IsNullOrEmpty(HTML) Then Return String.Empty
        Dim r As Regex = New Regex("<HEAD>", RegexOptions.IgnoreCase)
        Return r.Replace(HTML, "<HEAD><meta http-equiv='X-UA-Compatible' content='IE=Edge' />")
    End Function

    Public Shared Function GetProgressBarDiv(ByVal progress As Integer, Optional ByVal width As Integer = 200, _
                               Optional ByVal height As Integer = 20, Optional ByVal barColor As String = "#99FF99", _
                               Optional ByVal backColor As String = "#CCCCCC") As String
        Dim divHtmlNew = <div style="width:{1}px; height:{2}px; border: 1px solid black; padding: 1px; background-color:{3}">
                             <div style="height:100%;width:{0}%; background-color:{4};overflow:auto;border: margin: 1px"/>
                         </div>
        Dim Result As String
        Result = String.Format(divHtmlNew.ToString(), progress, width, height, backColor, barColor)
        Return Result
    End Function

End Class
