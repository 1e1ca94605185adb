Imports Unique.CAIRS.ClientFacade
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities

''' <summary>
''' Hands the client's actions to ClientFacadeController, through the web service when the session
''' uses one (Unique.Base.Gateway.Settings.UseWebService), else in process.
''' </summary>
Public Class WinController

    Public Shared Property DebugMode() As Boolean
        Get
            Return ClientFacadeController.DebugMode
        End Get
        Set(value As Boolean)
            ClientFacadeController.DebugMode = value
        End Set
    End Property

    Public Shared Property DiagnosticMode() As Boolean
        Get
            Return ClientFacadeController.DiagnosticMode
        End Get
        Set(value As Boolean)
            ClientFacadeController.DiagnosticMode = value
        End Set
    End Property

    Public Shared Property ActiveActionGroup() As Unique.CAIRS.Common.Actions.ActionSecurityGroup
        Get
            Return ClientFacadeController.ActiveActionGroup
        End Get
        Set(value As Unique.CAIRS.Common.Actions.ActionSecurityGroup)
            ClientFacadeController.ActiveActionGroup = value
        End Set
    End Property

    Public Shared Property CurrentMenuKey() As String
        Get
            Return ClientFacadeController.CurrentMenuKey
        End Get
        Set(value As String)
            ClientFacadeController.CurrentMenuKey = value
        End Set
    End Property

    ''' <summary>
    ''' Performs the action with a wait cursor. On failure the error is shown over parentForm when
    ''' showErrors is set, and False is returned.
    ''' </summary>
    Public Shared Function TransferControl(ByRef p_modelState As ModelState, Optional parentForm As Form = Nothing, Optional showErrors As Boolean = True) As Boolean
        Dim oldCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            TransferControlNoUI(p_modelState)
            Return True
        Catch ex As Exception
            If showErrors Then MessageBox.Show(parentForm, ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor.Current = oldCursor
        End Try
    End Function

    ''' <summary>
    ''' Performs the action with no cursor or message; failures reach the caller as exceptions.
    ''' </summary>
    Public Shared Sub TransferControlNoUI(ByRef p_modelState As ModelState)
        ClientFacadeController.PerformAction(p_modelState, Unique.Base.Gateway.Settings.UseWebService)
    End Sub

    ''' <summary>
    ''' Returns at once; callBack gets the resulting model state (or its Exception).
    ''' </summary>
    Public Shared Sub TransferControlAsync(ByRef p_modelState As ModelState, ByVal callBack As TransferControlAsyncCompleted, Optional progressMessage As String = Nothing)
        If Not String.IsNullOrEmpty(progressMessage) Then Debug.WriteLine(progressMessage)
        Dim useWebService As Boolean = Unique.Base.Gateway.Settings.UseWebService
        Dim controller As ClientFacadeController
        If useWebService Then
            controller = New ClientFacadeController(Unique.Base.Gateway.Settings.WebServiceURL)
        Else
            controller = New ClientFacadeController()
        End If
        controller.PerformActionAsync(p_modelState, callBack, useWebService)
    End Sub

    ''' <summary>
    ''' True when the user's privileges allow actionKey; otherwise, when showError is set, a
    ''' message names the action first.
    ''' </summary>
    Public Shared Function VerifyActionAllowed(ByVal actionKey As String, Optional showError As Boolean = True) As Boolean
        If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(actionKey) Then Return True
        If showError Then
            MessageBox.Show("You do not have permission to perform the action, " & actionKey & "." & vbCrLf & vbCrLf & "Please request an update to your user profile from your system administrator to perform this action.")
        End If
        Return False
    End Function

    ''' <summary>
    ''' Tells the user that the record just loaded is open under another user's account (the
    ''' server's record lock sets RecordLocking_IsLockedByAnotherUser, with the locking user and how
    ''' long the record has been open); does nothing for a record this user could lock.
    ''' </summary>
    Public Shared Sub ShowUserLockMessageIfNeeded(ByVal p_modelState As ModelState)
        If p_modelState Is Nothing OrElse Not p_modelState.HashTable.ContainsKey("RecordLocking_IsLockedByAnotherUser") Then Exit Sub
        If Not CBool(p_modelState.HashTable("RecordLocking_IsLockedByAnotherUser")) Then Exit Sub
        Dim lockedBy As String = StringManip.ObjectToString(p_modelState.HashTable("RecordLocking_LockingUserInfo"))
        Dim openFor As String = StringManip.ObjectToString(p_modelState.HashTable("RecordLocking_LockDuration"))
        Dim msg As String = "This record is currently open by " & If(lockedBy = String.Empty, "another user", lockedBy)
        If openFor <> String.Empty Then msg &= " (open for " & openFor & ")"
        msg &= "."
        DisplayMessage.ShowMessage(msg, MsgBoxStyle.Information, "Record In Use")
    End Sub

    ''' <summary>
    ''' Shows the warnings an action left in its ModelState ("WarningCollection", a list of messages,
    ''' as the switch sync writes it), one per line; does nothing when there are none.
    ''' </summary>
    Public Shared Sub ShowWarningFromModelStateIfAny(ByVal p_modelState As ModelState, Optional ByVal owner As Form = Nothing)
        If p_modelState Is Nothing OrElse Not p_modelState.HashTable.ContainsKey("WarningCollection") Then Exit Sub
        Dim warnings As IEnumerable(Of String) = TryCast(p_modelState.HashTable("WarningCollection"), IEnumerable(Of String))
        If warnings Is Nothing OrElse Not warnings.Any() Then Exit Sub
        DisplayMessage.ShowMessage(owner, String.Join(Environment.NewLine, warnings), "Warning", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning)
    End Sub

    ''' <summary>Releases the current user's lock on a record (Maintenance.UnlockRecord); False when the request failed.</summary>
    Public Shared Function UnlockRecord(ByVal recordGuid As Guid, Optional ByVal parentForm As Form = Nothing, Optional ByVal showErrors As Boolean = True) As Boolean
        Dim unlockModel As New ModelState("Maintenance.UnlockRecord")
        unlockModel.HashTable("GUID") = recordGuid
        Return TransferControl(unlockModel, parentForm, showErrors)
    End Function

    ''' <summary>
    ''' Model state key parts the client's controller reads; CreateForeignModelKey("SearchController",
    ''' SearchGroup) gives ModelState.Key_SearchController_SearchGroup.
    ''' </summary>
    Public Class ModelStateKeys
        Public Const SearchGroup As String = "SearchGroup"
    End Class

End Class
