Namespace WPFForm
Partial Class FrmEmailTemplateEditor

End Class
End Namespace
