' Specializes the SL100 configured set for CS2100 switches and adds a multiline hunt group
' variant. The CS2100 class appends ISDN- or DSS1-specific fields to the device pane list and
' relabels the switch port column. The hunt-group subclass builds a MultilineHuntManagement for
' itself in its setGuid constructor. It then routes saving, change tracking, deletion, disposal,
' error reporting and install/delete script table names through both the base set and that
' manager. The parameterless constructor does not create the manager, so LoadMLHG must run before
' any of those members except Dispose is used.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton

Public Class ConfiguredSetCS2100
    Inherits ConfiguredSetSL100


    ''' <summary>
    ''' ISDN sets add the full set of directory and routing fields, and DSS1 sets add only the
    ''' access and destination codes. Every other category returns the SL100 list unchanged.
    ''' </summary>
    Public Overrides Function GetDevicePropertiesPaneViewableFields() As List(Of String)
        Dim flds As List(Of String) = MyBase.GetDevicePropertiesPaneViewableFields
        Select Case MyBase.SetTypeCategory
            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.ISDN
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Primary_Directory_Number))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Directory_Name))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Destination_Code))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Access_Code))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Prefix_1))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Prefix_2))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Prefix_3))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Night_Service_Extension))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Customer_SubGroup))

            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.DSS1
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Access_Code))
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Destination_Code))
        End Select
        Return flds
    End Function

    ''' <summary>
    ''' confType defaults to ConfiguredSet. No switch type is passed, so that choice is left to the
    ''' SL100 constructor.
    ''' </summary>
    Public Sub New(ByVal setGuid As Guid, Optional ByVal confType As SetManagementDerived.ConfigurationType = SetManagementDerived.ConfigurationType.ConfiguredSet)
        MyBase.New(setGuid, confType)
    End Sub

    Public Sub New()
        ' for serialization
        ' otherwise use overload New(setGuid as Guid)
    End Sub

    ''' <summary>
    ''' The base implementation is not called, so this override sets only the port caption.
    ''' buttonPropsGrid is not used.
    ''' </summary>
    Public Overrides Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        If Not devicePropsGrid Is Nothing Then
            Dim portCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(SetMainSchema.Fn(SetMain.Fields.Switch_Port_Name))
            portCol.Header.Caption = My.Resources.Messages.SwitchPortName_CS2100
        End If
    End Sub
End Class
Public Class ConfiguredSetCS2100MultilineHunt
    Inherits ConfiguredSetCS2100
    Implements IMultilineHunt
    ''' <summary>
    ''' The empty override means the base conversion from a standard device never runs for a
    ''' hunt-group member.
    ''' </summary>
    Public Overrides Sub ConvertFromStandardDevice()
        ' do nothing
    End Sub

#Region "ECF 2.0"
    ''' <summary>
    ''' Script table names come from the hunt-group manager, so this fails if LoadMLHG has not run.
    ''' </summary>
    Protected Overrides Function GetInstallDeleteScriptTableName(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, ByVal delete As Boolean) As String
        Return MLHG.GetInstallDeleteScriptTblName(btnNumber, btnType, delete)
    End Function
#End Region
#Region "MLHG Management"
#Region "Multiline Hunting for CS2100, iSCS1000, iSCS700 and iSCS200"
    ''' <summary>
    ''' Created only by LoadMLHG, and left as Nothing after the parameterless constructor.
    ''' </summary>
    Private _mlhg As MultilineHuntManagement

    Public ReadOnly Property MLHG() As MultilineHuntManagement Implements IMultilineHunt.MLHG
        Get
            Return _mlhg
        End Get
    End Property

    Public Sub LoadMLHG() Implements IMultilineHunt.LoadMLHG
        ' Each call replaces the current manager with a new one bound to this set, dropping
        ' whatever state the previous manager held.
        _mlhg = New MultilineHuntManagement(Me, 0)
    End Sub
#End Region
#End Region

    Public Sub New(ByVal setGuid As Guid, ByVal confType As SetManagementDerived.ConfigurationType)
        MyBase.New(setGuid, confType)
        ' The manager is created after the base constructor has finished, so it is handed a fully
        ' constructed set.
        LoadMLHG()
    End Sub

    Public Sub New()
        ' for serialization
        ' otherwise use overload New(setGuid as Guid)
    End Sub

#Region "MLHG Management"
    ''' <summary>
    ''' Nothing is saved unless the manager reports CanSave. The set is saved before the hunt-group
    ''' data, so an exception from MyBase.Save stops MLHG.Save from running.
    ''' </summary>
    Public Overrides Sub Save()
        If MLHG.CanSave Then
            MyBase.Save()
            MLHG.Save()
        Else
            Throw New InvalidOperationException("Unable to save. No member information could be found for this Multiline Hunt Group Member. Verify this record has been completely synced successfully using both the configured set and hunt group syncs.")
        End If
    End Sub

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Base changes short-circuit the check; the manager is asked only when the base has
            ' none.
            If MyBase.HasChanges = True Then Return True
            Return MLHG.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' With the default All on an existing set, CanDelete must pass first. If UseWopr is set, the
    ''' base runs an IgnoreRecord pass, and its failure returns False. The manager is then deleted,
    ''' followed by an IgnoreScripts base pass. A new set returns True untouched. IgnoreRecord skips
    ''' the member check and every record deletion. Both base calls pass True for raiseScriptEvent,
    ''' whatever the caller gave.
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
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The null check covers instances built by the parameterless constructor without LoadMLHG.
        If Not MLHG Is Nothing Then MLHG.Dispose()
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Override Has Errors"
    ''' <summary>
    ''' A set the manager marks as converted from a standard device reports Nothing. Otherwise the
    ''' base error info is gathered and the manager adds its own errors into the same object.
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
#End Region
End Class
