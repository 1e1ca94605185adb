Imports CAIRS.ControlUtilities

''' <summary>
''' The base of the edit and list windows that carry a ribbon (UltraToolbar) and show their data
''' forms as MDI children: it shows the sub forms, prints the active child form and opens the
''' dialog that adds a training link for the window.
''' </summary>
Public Class CAIRSMainFormBase
    Inherits CAIRSBaseForm

    ''' <summary>
    ''' Prints the active child form as it is shown (PrintChildDoc.Print, the print preview and
    ''' the printer setup of the ribbon).
    ''' </summary>
    Protected WithEvents PrintChildDoc As New System.Drawing.Printing.PrintDocument

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The help key the training links of this window are kept under: the toolbar's sub help key
    ''' when it has one, else the window's caption.
    ''' </summary>
    Default Public ReadOnly Property HelpKey(ByVal settings As UltraToolbar.ToolHelper) As String
        Get
            If settings IsNot Nothing AndAlso Not String.IsNullOrEmpty(settings.SubHelpKey) Then Return settings.SubHelpKey
            If settings IsNot Nothing AndAlso Not String.IsNullOrEmpty(settings.FormCaption) Then Return settings.FormCaption
            Return Me.Text
        End Get
    End Property

    ''' <summary>
    ''' Shows a data form inside this window: as an MDI child filling the client area when this
    ''' window is an MDI container, else docked in it.
    ''' </summary>
    Protected Friend Overridable Sub ShowSubForm(ByVal subForm As Form)
        If subForm Is Nothing Then Exit Sub
        If Me.IsMdiContainer Then
            subForm.MdiParent = Me
            subForm.FormBorderStyle = FormBorderStyle.None
            subForm.ControlBox = False
            subForm.Show()
            subForm.WindowState = FormWindowState.Maximized
        Else
            subForm.TopLevel = False
            subForm.FormBorderStyle = FormBorderStyle.None
            subForm.Dock = DockStyle.Fill
            Me.Controls.Add(subForm)
            subForm.BringToFront()
            subForm.Show()
        End If
    End Sub

    ''' <summary>Shows a sub form kept in a field, creating it (New T) when the field holds none or a closed one.</summary>
    Protected Sub CreateAndShowSubForm(Of T As {Form, New})(ByRef subForm As T)
        CreateAndShowSubForm(subForm, Function() New T())
    End Sub

    ''' <summary>
    ''' Shows a sub form kept in a field, creating it with createForm and loading it (LoadSubForm) when the
    ''' field holds none or a closed one; a form that fails to load is disposed, the field cleared, and not shown.
    ''' </summary>
    Protected Sub CreateAndShowSubForm(Of T As Form)(ByRef subForm As T, ByVal createForm As Func(Of T))
        If subForm Is Nothing OrElse subForm.IsDisposed Then
            subForm = createForm()
            If Not LoadSubForm(subForm) Then
                subForm.Dispose()
                subForm = Nothing
                Exit Sub
            End If
        End If
        ShowSubForm(subForm)
        subForm.BringToFront()
    End Sub

    ''' <summary>Loads a sub form created by CreateAndShowSubForm before it is shown (a window without a record has nothing to load it with); False: it failed.</summary>
    Protected Overridable Function LoadSubForm(ByVal subForm As Form) As Boolean
        Return True
    End Function

    ''' <summary>The form that is printed: the active MDI child, else this window.</summary>
    Protected Function PrintChildForm() As Form
        If Me.ActiveMdiChild IsNot Nothing Then Return Me.ActiveMdiChild
        Return Me
    End Function

    Private Sub PrintChildDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintChildDoc.PrintPage
        Dim frm As Form = PrintChildForm()
        Using bmp As New Bitmap(Math.Max(1, frm.ClientSize.Width), Math.Max(1, frm.ClientSize.Height))
            frm.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Dim bounds As Rectangle = e.MarginBounds
            Dim scale As Double = Math.Min(1.0, Math.Min(bounds.Width / bmp.Width, bounds.Height / bmp.Height))
            e.Graphics.DrawImage(bmp, bounds.Left, bounds.Top, CInt(bmp.Width * scale), CInt(bmp.Height * scale))
        End Using
        e.HasMorePages = False
    End Sub

    Protected Sub ChildFormPrintPreview()
        Using dlg As New PrintPreviewDialog
            dlg.Document = PrintChildDoc
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Protected Sub ChildFormPrintSetup()
        Using dlg As New PageSetupDialog
            dlg.Document = PrintChildDoc
            dlg.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Opens the dialog that adds a training link for this window, under its help key.
    ''' </summary>
    Protected Sub ShowTrainingAddLinkDialog(ByVal toolbar As UltraToolbar)
        Dim settings As UltraToolbar.ToolHelper = If(toolbar Is Nothing, Nothing, toolbar.SettingsToolHelper)
        Using dlg As New Frm_TrainingLinksAddLinkDialog(Me.Text, Me(settings))
            dlg.ShowDialog(Me)
        End Using
    End Sub

End Class
