' Handles a configured set on an EWSD switch that acts as a multiline hunt group. It wraps the
' base device with two helpers: an EWSDManagement instance that supplies switch-specific fields
' and captions and tracks modified analog appearances, and a MultilineHuntManagement instance that
' holds the hunt group data. Most overrides call the base and then the EWSD helper. Save and
' Delete first write the appearance list into DeviceModelState and then save or delete the hunt
' group along with the base record. Only the loading constructor calls LoadMLHG, so after the
' parameterless constructor MLHG stays Nothing, which Save, HasChanges, Delete and HasErrors
' cannot handle.
Imports Unique
Imports Unique.CAIRS

Public Class ConfiguredSetEWSDMultiLineHunt
    Inherits ConfiguredSetDevice
    Implements IMultilineHunt

#Region "Declarations"

    ''' <summary>
    ''' Built with this set as its owner, so the helper reads and writes button and device values
    ''' back through this instance.
    ''' </summary>
    Private _ewsdManager As New EWSDManagement(Me)
    Private _mlhg As MultilineHuntManagement

#End Region

#Region "Event Handlers/Overrides"

    ''' <summary>
    ''' The helper clears dependent device columns before base handling, so the base sees the change
    ''' together with those cleared values.
    ''' </summary>
    Protected Overrides Sub DeviceTbl_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        _ewsdManager.HandleDeviceTbl_ColumnChanged(sender, e)
        MyBase.DeviceTbl_ColumnChanged(sender, e)
    End Sub
    ''' <summary>
    ''' The base runs first, then the helper drops any pending appearance entry for the button's
    ''' directory line and may start an async number lookup.
    ''' </summary>
    Protected Overrides Sub InternalNumberChanged(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, Optional ByVal btnChannel As Integer = 0)
        MyBase.InternalNumberChanged(btnNumber, btnType, btnChannel)
        _ewsdManager.HandleInternalNumberChanged(btnNumber, btnType, btnChannel)
    End Sub

    ''' <summary>
    ''' The helper always answers True, so appearances are deleted first on this switch type.
    ''' </summary>
    Protected Overrides ReadOnly Property MustDeleteAppearnces() As Boolean
        Get
            Return _ewsdManager.HandleDeleteAppearancesFirst()
        End Get
    End Property

    Public Overrides ReadOnly Property CanDeleteFkmFeature() As Boolean
        Get
            Return _ewsdManager.CanDeleteFkmFeature
        End Get
    End Property

#End Region

#Region "Functionality Related Overrides/Overloads"

    Public Overrides Function GetNumberButtonPropertiesPaneViewableFields() As System.Collections.Generic.List(Of String)
        Dim ls As List(Of String) = MyBase.GetNumberButtonPropertiesPaneViewableFields
        _ewsdManager.HandleGetNumberButtonPropertiesPaneViewableFields(ls)
        Return ls
    End Function

    Public Overrides Function GetDevicePropertiesPaneViewableFields() As System.Collections.Generic.List(Of String)
        Dim ls As List(Of String) = MyBase.GetDevicePropertiesPaneViewableFields
        _ewsdManager.HandleGetDevicePropertiesPaneViewableFields(ls)
        Return ls
    End Function

#End Region

#Region "Construcors"

    ''' <summary>
    ''' Should call this constructor to load an existing set from the database
    ''' </summary>
    ''' <param name="setGuid"></param>
    ''' <param name="confType"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal setGuid As Guid, ByVal confType As Common.Schema.SetManagementDerived.ConfigurationType)
        MyBase.New(setGuid, DTO.Table.Switch.SwitchType.EWSD, confType)
        LoadMLHG()

    End Sub

    ''' <summary>
    ''' Should call this constructor to create a new set in the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Set Specialization Related Methods"

    Public Overrides Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        _ewsdManager.HandleSetSwitchSpecificFieldNames(devicePropsGrid, buttonPropsGrid)
    End Sub

    Protected Overrides Function GetInstallDeleteScriptTableName(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal delete As Boolean) As String
        Return MLHG.GetInstallDeleteScriptTblName(btnNumber, btnType, delete)
    End Function

    ''' <summary>
    ''' Directory number edits apply only to the edited button; for every other field the base class
    ''' decides.
    ''' </summary>
    Default Protected Overrides ReadOnly Property UpdateCurrentButtonOnly(ByVal fldName As String) As Boolean
        Get
            If _ewsdManager.CurrentButtonOnlyFields.Contains(fldName) Then Return True
            Return MyBase.UpdateCurrentButtonOnly(fldName)
        End Get
    End Property

#End Region

#Region "IMultilineHunt Implementation"

    Public ReadOnly Property MLHG As MultilineHuntManagement Implements IMultilineHunt.MLHG
        Get
            Return _mlhg
        End Get
    End Property

    Public Sub LoadMLHG() Implements IMultilineHunt.LoadMLHG
        _mlhg = New MultilineHuntManagement(Me, Common.Schema.SetType.CategoryType.MultilineHuntGroup)
    End Sub

    ''' <summary>
    ''' The appearance list must be placed in DeviceModelState before the base save reads it, and it
    ''' is cleared only after both saves succeed, so a failed save keeps the pending entries.
    ''' </summary>
    Public Overrides Sub Save()
        _ewsdManager.HandleUpdate(DeviceModelState)

        If MLHG.CanSave Then
            MyBase.Save()
            MLHG.Save()
            _ewsdManager.ModifiedAnalogAppearances.Clear()
        Else
            Throw New InvalidOperationException("Unable to save. No member information could be found for this Multiline Hunt Group Member. Verify this record has been completely synced successfully using both the configured set and hunt group syncs.")
        End If
    End Sub
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim changes As Boolean = MyBase.HasChanges

            If Not changes Then
                changes = MLHG.HasChanges
            End If

            Return changes
        End Get
    End Property
    ''' <summary>
    ''' Does nothing for a new set and returns True. With IgnoreRecord, a WOPR set only runs the
    ''' base delete with IgnoreRecord. Without it, a hunt group that still has members is refused.
    ''' Otherwise the hunt group is removed and the base record is then deleted with IgnoreScripts.
    ''' On a WOPR set, the base delete with IgnoreRecord runs first unless IgnoreScripts was given.
    ''' </summary>
    Public Overrides Function Delete(Optional ByVal ignoreScripts As ActionProcessing = ActionProcessing.All, Optional ByVal raiseScriptEvent As Boolean = True) As Boolean
        If Not IsNew Then
            If ignoreScripts <> ActionProcessing.IgnoreRecord AndAlso Not MLHG.CanDelete Then
                DisplayMessage.Show("Unable to delete this multiline hunt group while it contains members")
                Return False
            End If

            If UseWopr AndAlso ignoreScripts <> ActionProcessing.IgnoreScripts Then
                If Not MyBase.Delete(ActionProcessing.IgnoreRecord) Then Return False
            End If

            If ignoreScripts <> ActionProcessing.IgnoreRecord Then
                MLHG.Delete()
                _ewsdManager.HandleUpdate(DeviceModelState)
                Return MyBase.Delete(ActionProcessing.IgnoreScripts)
            End If
        End If

        Return True
    End Function
    Protected Overrides Function DeleteNumberButton(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer, Optional ByVal deletingEntireSet As Boolean = False) As Boolean
        _ewsdManager.HandleDeleteNumberButton(btnNumber, btnType, btnChannel, False)
        Return MyBase.DeleteNumberButton(btnNumber, btnType, btnChannel, deletingEntireSet)
    End Function

    Public Sub ConvertToMLHG() Implements IMultilineHunt.ConvertToMLHG
        MLHG.ConvertTo()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not MLHG Is Nothing Then
            MLHG.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' A hunt group marked as converted from a standard set reports Nothing. Otherwise the hunt
    ''' group adds its errors to the base result.
    ''' </summary>
    Public Overrides ReadOnly Property HasErrors() As HasErrorInfo
        Get
            If Not MLHG.ConvertedFromStandard Then
                Dim er As HasErrorInfo = MyBase.HasErrors
                MLHG.GetErrors(er)
                Return er
            End If
            Return Nothing
        End Get
    End Property

#End Region

End Class
