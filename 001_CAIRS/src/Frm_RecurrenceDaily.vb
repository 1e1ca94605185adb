' Declares a bare Windows Forms form whose Load handler is empty, so loading it runs no code of
' its own.
Imports System.Windows.Forms
Imports Unique.CAIRS.WPF
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports System.Resources
Public Class Frm_RecurrenceDaily
    Inherits System.Windows.Forms.Form

    Private Sub Form_Daily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
