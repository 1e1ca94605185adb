Imports CAIRS.ControlUtilities.UltraToolbar

''' <summary>
''' Window of the bulk tagging of phone book listings (FrmBulkPhoneSearchTagDetail); opened with
''' ShowAddNewForm, which loads the empty criteria (PhoneBookListing.SELECT.GetCriteria).
''' </summary>
Public Class FrmBulkPhoneSearchTagMain
    Inherits FrmGenericEditMain

    Public Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase With {.AddBeginActionKey = "PhoneBookListing.SELECT.GetCriteria"}, GetSettings, Nothing)
    End Sub

    Private Shared Function GetSettings() As ToolHelper
        Dim s As New ToolHelper("Frequent Listing Tags", 0L)
        s.HideDefaultDeleteAction = True
        s.HideDefaultSaveAndNewAction = True
        Return s
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmBulkPhoneSearchTagDetail()
    End Function

End Class
