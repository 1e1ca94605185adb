Imports Unique.CAIRS.Common

''' <summary>
''' Record window of a phone book section (Actions.PhoneBookSection), opened from the section rows of
''' the phone book menu.
''' </summary>
Public Class FrmPhoneBookSectionMain
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_callBack As Callback)
        MyBase.New(p_callBack, New Actions.PhoneBookSection, New ControlUtilities.UltraToolbar.ToolHelper("Phone Book Section", 0L), Nothing)
    End Sub

End Class
