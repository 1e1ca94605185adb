Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' The adjustments of a billing account (BillingAccountAdjustment.LIST, whose parent field is
''' the billing account GUID).
''' </summary>
Public Class FrmAccountAdjustments
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet("BillingAccountAdjustment.LIST", Nothing, Nothing, Nothing, Nothing, "Adjustments"), False, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Loads the adjustments of the account; the account is both the record and the parent the
    ''' account form passes, so the list is the parent's.
    ''' </summary>
    Public Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As System.Guid) As Boolean
        Return LoadData(parentSearchGuid)
    End Function

End Class
