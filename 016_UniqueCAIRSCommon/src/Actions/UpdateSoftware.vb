' Declares the software-update permission keys. The class implements only IActionClass, so it has
' no basic insert, list or select keys and does not call AddBasicActionsToHashTable. GetAllActions
' builds a fresh table holding all four keys, each offered NotSet, Allow and Deny, and ignores
' includeSubActions.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class UpdateSoftware
    Implements ActionBase.IActionClass
#Region "Class Variables"
#End Region
#Region "IActionClass Region"
    Public Const ClassName As String = "UpdateSoftware"
    'Actions
    Public Const CheckForUpdate As String = ClassName & ".CheckForUpdate"
    Public Const DownloadUpdate As String = ClassName & ".DownloadUpdate"
    Public Const CheckForCairsUpdateProgram As String = ClassName & ".CheckForCairsUpdateProgram"
    ''' <summary>
    ''' The value's suffix is DownloadUpdateProgram, without Cairs, so it differs from the
    ''' constant's name: "UpdateSoftware.DownloadUpdateProgram".
    ''' </summary>
    Public Const DownloadCairsUpdateProgram As String = ClassName & ".DownloadUpdateProgram"

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable

        ' Added regardless of the flag, so callers get all four keys either way.
        AddBasic.AddActionToHashTable(hstActions, CheckForUpdate, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, DownloadUpdate, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, CheckForCairsUpdateProgram, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, DownloadCairsUpdateProgram, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
#End Region
End Class
End Namespace
