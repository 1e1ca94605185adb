Imports Unique.CAIRS.Common.Schema
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton

''' <summary>
''' Set configuration for HiPath switches. It adds nothing to the base device.
''' </summary>
Public Class ConfiguredSetHiPath : Inherits ConfiguredSetDevice

    ''' <summary>
    ''' The configuration type defaults to a plain configured set when not given.
    ''' </summary>
    Public Sub New(ByVal setGuid As Guid, Optional ByVal confType As SetManagementDerived.ConfigurationType = SetManagementDerived.ConfigurationType.ConfiguredSet)
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.HiPath, confType)
    End Sub

    Public Sub New()
        ' for serialization
        ' otherwise use overload New(setGuid as Guid)
    End Sub

End Class

''' <summary>
''' Multiline hunt group variant of the HiPath set. The MLHG manager is saved, checked for
''' changes, deleted and disposed together with the set (as for the other switches' hunt sets).
''' </summary>
Public Class ConfiguredSetHiPathMultiLineHunt
    Inherits ConfiguredSetHiPath
    Implements IMultilineHunt

    ''' <summary>
    ''' Hunt group sets are not converted from a standard device.
    ''' </summary>
    Public Overrides Sub ConvertFromStandardDevice()
        ' do nothing
    End Sub

    ''' <summary>
    ''' The MLHG manager decides the install or delete script table name.
    ''' </summary>
    Protected Overrides Function GetInstallDeleteScriptTableName(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, ByVal delete As Boolean) As String
        Return MLHG.GetInstallDeleteScriptTblName(btnNumber, btnType, delete)
    End Function

    Private _mlhg As MultilineHuntManagement

    Public ReadOnly Property MLHG() As MultilineHuntManagement Implements IMultilineHunt.MLHG
        Get
            Return _mlhg
        End Get
    End Property

    ''' <summary>
    ''' Called from the Guid constructor. The serialization constructor leaves MLHG Nothing, so
    ''' LoadMLHG must run before Save, Delete, HasChanges or HasErrors.
    ''' </summary>
    Public Sub LoadMLHG() Implements IMultilineHunt.LoadMLHG
        _mlhg = New MultilineHuntManagement(Me, 0)
    End Sub

    ''' <summary>
    ''' The details form opens a HiPath hunt set by its GUID alone; without a type it is the hunt
    ''' group itself (the pilot).
    ''' </summary>
    Public Sub New(ByVal setGuid As Guid, Optional ByVal confType As SetManagementDerived.ConfigurationType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary)
        MyBase.New(setGuid, confType)
        LoadMLHG()
    End Sub

    Public Sub New()
        ' for serialization
        ' otherwise use overload New(setGuid as Guid)
    End Sub

    ''' <summary>
    ''' The set is saved before the hunt group data. When CanSave is False, neither is saved and an
    ''' exception is thrown.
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
    ''' True when either the set or the hunt group has changes. The set is checked first.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges = True Then Return True
            Return MLHG.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' New sets are never deleted on the switch, so this returns True at once. Unless only the
    ''' record is skipped, deletion is refused while the group still has members.
    ''' </summary>
    Public Overrides Function Delete(Optional ByVal ignoreScripts As ActionProcessing = ActionProcessing.All, Optional ByVal raiseScriptEvent As Boolean = True) As Boolean
        If IsNew Then Return True
        If ignoreScripts <> ActionProcessing.IgnoreRecord AndAlso Not MLHG.CanDelete Then
            DisplayMessage.Show("Unable to delete this multiline hunt group while it contains members")
            Return False
        End If
        If UseWopr AndAlso Not ignoreScripts = ActionProcessing.IgnoreScripts Then
            If Not MyBase.Delete(ActionProcessing.IgnoreRecord, True) Then Return False
        End If
        If Not ignoreScripts = ActionProcessing.IgnoreRecord Then
            MLHG.Delete()
            Return MyBase.Delete(ActionProcessing.IgnoreScripts, True)
        End If
        Return True
    End Function

    Public Sub ConvertToMLHG() Implements IMultilineHunt.ConvertToMLHG
        MLHG.ConvertTo()
    End Sub

    ''' <summary>
    ''' Guarded because MLHG is Nothing after the serialization constructor.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not MLHG Is Nothing Then MLHG.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Sets converted from a standard device report Nothing rather than an empty error object.
    ''' Otherwise MLHG adds its errors into the base error object.
    ''' </summary>
    Public Overrides ReadOnly Property HasErrors() As HasErrorInfo
        Get
            If MLHG.ConvertedFromStandard = False Then
                Dim errorInfo As ConfiguredSetDevice.HasErrorInfo = MyBase.HasErrors
                MLHG.GetErrors(errorInfo)
                Return errorInfo
            Else
                Return Nothing
            End If
        End Get
    End Property

End Class
