''' <summary>
''' Adds no members; all its behavior comes from CAIRSDetailsFormBase.
''' </summary>
Public Class FrmTab_AccountOrgAssociation
    Inherits CAIRSDetailsFormBase

End Class
