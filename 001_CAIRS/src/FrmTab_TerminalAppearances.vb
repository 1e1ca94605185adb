''' <summary>
''' The terminal appearances tab of the connection path form. Frm_ConnectionPathDetailsMain keeps a
''' field of this type; no caller opens or fills it.
''' </summary>
Public Class FrmTab_TerminalAppearances
    Inherits System.Windows.Forms.Form
End Class
