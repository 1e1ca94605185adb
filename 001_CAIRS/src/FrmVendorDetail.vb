''' <summary>
''' The details of a vendor: the record editor of the Vendor actions (FrmVendorMain's details).
''' </summary>
Public Class FrmVendorDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.Vendor, Nothing, True)
    End Sub

End Class
