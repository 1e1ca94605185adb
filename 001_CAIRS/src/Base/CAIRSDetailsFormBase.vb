''' <summary>
''' The base of the data forms that an edit or list window shows as its MDI children (the details
''' of a record, a list of related records): they export and print their data for the window's
''' ribbon (CAIRSDetailsFormBase.Export.vb) and edit the record selected in them.
''' </summary>
Partial Public Class CAIRSDetailsFormBase
    Inherits CAIRSBaseForm

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>True while a wait or progress dialog (Frm_WaitDialog, FrmSwitchProgressNew) is shown over the form.</summary>
    Public Property IsDialogDisplayed As Boolean

    ''' <summary>The caption of the form's data in exports and print-outs.</summary>
    Public Overridable ReadOnly Property ExportCaption As String
        Get
            Return Me.Text
        End Get
    End Property

    ''' <summary>Opens the record selected in the form for editing; a form without a selection has none.</summary>
    Public Overridable Sub EditSelectedRecord()
        DisplayMessage.ShowMessage("Records cannot be edited from this location.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>Shows this form inside the given window, in place of its current view (as the window shows its sub forms).</summary>
    Public Sub ShowDetail(ByVal ownerWindow As CAIRSMainFormBase)
        ownerWindow.ShowSubForm(Me)
    End Sub

    ''' <summary>True once FormClosed was raised ahead of Closed (OnClosed); the OnFormClosed of that same close then raises nothing.</summary>
    Private m_formClosedRaised As Boolean

    ''' <summary>
    ''' An MDI child raises FormClosed ahead of Closed: Mono's MDI client disposes a closed child in its Closed
    ''' event, and the form's FormClosed handlers (which release its members) must run before it is disposed.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        If Me.IsMdiChild AndAlso TypeOf e Is FormClosedEventArgs Then
            m_formClosedRaised = True
            MyBase.OnFormClosed(DirectCast(e, FormClosedEventArgs))
        End If
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' A maximized MDI child that is also docked Fill (windows dock their details again once shown) takes its dock's bounds:
    ''' Mono's MDI window manager puts a maximized child a border width outside the MDI client and the dock puts it on the
    ''' client, and each set the other's bounds for ever.
    ''' </summary>
    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
        If Me.IsMdiChild AndAlso Me.Dock = DockStyle.Fill AndAlso Me.WindowState = FormWindowState.Maximized Then
            Dim fill As Rectangle = Me.Parent.DisplayRectangle
            MyBase.SetBoundsCore(fill.X, fill.Y, fill.Width, fill.Height, specified)
        Else
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        If m_formClosedRaised Then
            m_formClosedRaised = False
            Exit Sub
        End If
        MyBase.OnFormClosed(e)
    End Sub

End Class
