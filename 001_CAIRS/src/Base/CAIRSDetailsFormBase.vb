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

End Class
