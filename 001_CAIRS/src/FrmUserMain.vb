Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of users (Common.Actions.Users): the generic details form over the kind's
''' new, insert, open and update actions.
''' </summary>
Public Class FrmUserMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, Common.Actions.Users.InsertBegin, Common.Actions.Users.Insert, Common.Actions.Users.[Select], Common.Actions.Users.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("User", displayOption))
    End Sub

    ''' <summary>
    ''' Shows a new user filled from a directory (Active Directory) entry: user name, first and last
    ''' name and e-mail address. False when the new form could not be shown.
    ''' </summary>
    Public Overloads Function ShowAddNewForm(ByVal userName As String, ByVal firstName As String, ByVal lastName As String, ByVal emailAddress As String) As Boolean
        If Not MyBase.ShowAddNewForm() Then Return False
        m_frmDetails(Common.Schema.User.Fields.User_Name.ToString, True, False) = userName
        m_frmDetails(Common.Schema.User.Fields.First_Name.ToString, True, False) = firstName
        m_frmDetails(Common.Schema.User.Fields.Last_Name.ToString, True, False) = lastName
        m_frmDetails(Common.Schema.User.Fields.Email_Address.ToString, True, False) = emailAddress
        Return True
    End Function

End Class
