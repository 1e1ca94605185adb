Imports CAIRS.ControlUtilities.UltraToolbar

''' <summary>
''' Window of the phone book search by criteria (FrmPhoneBookSearchDetail); opened with
''' ShowAddNewForm, which loads the empty criteria (PhoneBookListing.SELECT.GetCriteria).
''' </summary>
Public Class FrmPhoneBookSearchMain
    Inherits FrmGenericEditMain

    Public Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase With {.AddBeginActionKey = "PhoneBookListing.SELECT.GetCriteria"}, GetSettings, Nothing)
    End Sub

    Private Shared Function GetSettings() As ToolHelper
        Dim s As New ToolHelper("Phone Book Search", 0L)
        s.HideDefaultDeleteAction = True
        s.HideDefaultSaveAndNewAction = True
        Return s
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmPhoneBookSearchDetail()
    End Function

End Class
