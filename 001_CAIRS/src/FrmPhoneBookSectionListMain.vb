Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Editable list of the phone book sections (Actions.PhoneBookSection), opened from the phone book
''' menu's section action group.
''' </summary>
Public Class FrmPhoneBookSectionListMain
    Inherits FrmGenericListMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback)
        MyBase.New(p_callBack, New ControlUtilities.UltraToolbar.ToolHelper("Phone Book Sections", 0L), ActionSet())
    End Sub

    Private Shared Function ActionSet() As UniqueActionSet
        Dim result As New UniqueActionSet(New Actions.PhoneBookSection, "Phone Book Sections")
        result.ImageForBanner = My.Resources.Images.Directory_24
        Return result
    End Function

End Class
