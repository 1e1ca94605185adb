Option Explicit On
Option Strict On

''' <summary>
''' The details of a user certificate record: the generic record editor of the UserCertificate
''' actions (FrmUserCertificateMain shows it under its General view).
''' </summary>
Public Class FrmUserCertificateDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.UserCertificate, Nothing, True)
    End Sub

End Class
