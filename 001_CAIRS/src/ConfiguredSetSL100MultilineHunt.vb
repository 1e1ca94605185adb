' Combines an SL100 configured set with multiline hunt group handling. The main constructor builds
' a MultilineHuntManagement through LoadMLHG and folds it into save, delete, change detection,
' error reporting and disposal. The parameterless constructor does not call LoadMLHG, so MLHG
' stays Nothing until LoadMLHG is called.
Imports Unique.CAIRS.Common.Schema

Public Class ConfiguredSetSL100MultilineHunt
    Inherits ConfiguredSetSL100
    Implements IMultilineHunt

    Public Overrides Sub ConvertFromStandardDevice()
        ' This implementation should do nothing
    End Sub
    Public Sub New(ByVal setGuid As Guid, ByVal confType As SetManagementDerived.ConfigurationType)
        MyBase.New(setGuid, confType)
        LoadMLHG()
    End Sub

    Public Sub New()

    End Sub

#Region "MLHG"
    Private _mlhg As MultilineHuntManagement


    ''' <summary>
    ''' The script table name for install or delete is decided by the hunt group manager, not by the
    ''' set.
    ''' </summary>
    Protected Overrides Function GetInstallDeleteScriptTableName(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, delete As Boolean) As String
        Return MLHG.GetInstallDeleteScriptTblName(btnNumber, btnType, delete)
    End Function

    Public ReadOnly Property MLHG() As MultilineHuntManagement Implements IMultilineHunt.MLHG
        Get
            Return _mlhg
        End Get
    End Property

    Public Sub LoadMLHG() Implements IMultilineHunt.LoadMLHG
        _mlhg = New MultilineHuntManagement(Me, 0)
    End Sub

    ''' <summary>
    ''' The set is saved before the hunt group. When CanSave is false, the exception is thrown
    ''' before anything is saved.
    ''' </summary>
    Public Overrides Sub Save()
        If MLHG.CanSave Then
            MyBase.Save()
            MLHG.Save()
        Else
            Throw New InvalidOperationException("Unable to save. No member information could be found for this Multiline Hunt Group Member. Verify this record has been completely synced successfully using both the configured set and hunt group syncs.")
        End If
    End Sub

    ''' <summary>
    ''' The hunt group is consulted only when the base reports no changes.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim changes As Boolean = MyBase.HasChanges
            If Not changes Then changes = MLHG.HasChanges
            Return changes
        End Get
    End Property

    ''' <summary>
    ''' New records return True without doing anything. The member check is skipped for
    ''' IgnoreRecord. With WOPR on and scripts not ignored, the base first runs scripts only
    ''' (IgnoreRecord). Then, unless records are ignored, the hunt group is deleted and the base
    ''' deletes the record without scripts. An IgnoreRecord call therefore stops after the script
    ''' step and returns True.
    ''' </summary>
    Public Overrides Function Delete(Optional ByVal ignoreScripts As ActionProcessing = ActionProcessing.All, Optional ByVal raiseScriptEvent As Boolean = True) As Boolean
        If Not IsNew Then
            If Not ignoreScripts = ActionProcessing.IgnoreRecord AndAlso Not MLHG.CanDelete Then
                DisplayMessage.Show("Unable to delete this multiline hunt group while it contains members")
                Return False
            End If
            If UseWopr AndAlso Not ignoreScripts = ActionProcessing.IgnoreScripts Then
                If Not MyBase.Delete(ActionProcessing.IgnoreRecord, True) Then
                    Return False
                End If
            End If
            If Not ignoreScripts = ActionProcessing.IgnoreRecord Then
                MLHG.Delete()
                Return MyBase.Delete(ActionProcessing.IgnoreScripts, True)
            End If
        End If
        Return True
    End Function

    Public Sub ConvertToMLHG() Implements IMultilineHunt.ConvertToMLHG
        MLHG.ConvertTo()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MLHG can be Nothing when the parameterless constructor was used; it is disposed before
        ' the base.
        If Not MLHG Is Nothing Then MLHG.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Public Overrides ReadOnly Property HasErrors() As ConfiguredSetDevice.HasErrorInfo
        Get
            ' The hunt group adds its own errors into the same object the base returned.
            Dim errors As ConfiguredSetDevice.HasErrorInfo = MyBase.HasErrors
            MLHG.GetErrors(errors)
            Return errors
        End Get
    End Property


#End Region

End Class
