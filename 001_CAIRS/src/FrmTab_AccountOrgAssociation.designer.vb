<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTab_AccountOrgAssociation
    Inherits CAIRSDetailsFormBase

End Class
