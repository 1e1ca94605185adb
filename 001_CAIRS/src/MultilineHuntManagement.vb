' Keeps a configured set's multiline hunt group records (the hunt group itself and the set's
' membership in it) in step with the set being edited, and loads, saves, deletes and validates
' them alongside the set. When the set's buttons load, Load requests the member record
' asynchronously; its handler then requests the hunt group record, and Loaded is raised from
' whichever handler matches the configuration type. Column changes in both datasets are pushed
' into the set's switch scripts through SetScriptFieldToValue. Each asynchronous request raises
' the set's running-process count by one, and its completion handler lowers it by one. Save and
' Delete send the loaded model states back synchronously, so they depend on those loads having
' completed.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.Interfaces
Imports System.Linq
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.GuidHelper
Imports System.Collections.Generic

Public Class MultilineHuntManagement
    Implements IDisposable

    ''' <summary>
    ''' Holds the single Loaded handler; the custom event below decides how it is replaced and
    ''' cleared.
    ''' </summary>
    Private _loaded As EventHandler
    ''' <summary>
    ''' Read once from the set at construction and used throughout to choose between primary
    ''' behaviour (the hunt group record is also saved and deleted) and member behaviour (only the
    ''' membership record is).
    ''' </summary>
    Private confType As Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType
    Private confSet As ConfiguredSetDevice
    ''' <summary>
    ''' Chooses INSERT rather than SELECT/UPDATE actions; starts as the set's IsNew, becomes True
    ''' when ConvertedFromStandard is set and False after Save sends its data.
    ''' </summary>
    Private _isNew As Boolean
    ''' <summary>
    ''' Position written into a new primary set's member row, and the position at which CanDelete
    ''' asks the server before allowing deletion.
    ''' </summary>
    Private _startingPosition As Integer
    ''' <summary>
    ''' Switch GUID captured in Load and written into the SetMain table that mlhgMemberLoaded adds
    ''' to the member dataset.
    ''' </summary>
    Private _switchGuid As Object

    ''' <summary>
    ''' Adding a handler overwrites the stored one and removing any handler clears it, so at most
    ''' one subscriber ever receives Loaded.
    ''' </summary>
    Public Custom Event Loaded As EventHandler
        AddHandler(ByVal value As EventHandler)
            _loaded = value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            _loaded = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            If _loaded IsNot Nothing Then _loaded.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Sub New(ByVal confSet As ConfiguredSetDevice, ByVal startingPosition As Integer)
        Me.confSet = confSet
        Me.confType = Me.confSet.ConfigurationType
        _isNew = confSet.IsNew
        _startingPosition = startingPosition
        ' Loading waits for the set's buttons because Load and the load handlers read values of
        ' the primary standard button.
        AddHandler Me.confSet.ButtonsLoaded, AddressOf confSet_ButtonsLoaded
    End Sub
    ''' <summary>
    ''' Picks the table for a button's script. A non-delete call on the primary standard button
    ''' yields the hunt group member table; the same call with delete True on a set converted from
    ''' standard yields SetMain. Any other button number or button type maps to SetButton.
    ''' </summary>
    Public Function GetInstallDeleteScriptTblName(ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal delete As Boolean) As String
        'If this set is a multiline hunt group management set then we have to change the table
        If Me.ConvertedFromStandard AndAlso delete Then
            'we are removing multiline management info
            If btnNumber = confSet.PrimaryKey AndAlso btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
                'we are deleting the multiline pilot
                Return SetMain.TblName
            Else
                Return SetButton.TblName
            End If
        Else
            If btnNumber = confSet.PrimaryKey AndAlso btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
                Return SwitchHuntGroupMember.TblName
            Else
                Return SetButton.TblName
            End If
        End If
    End Function
    ''' <summary>
    ''' A change to Hunt_Group_Name in the hunt group table is recorded as the member table's
    ''' DirectoryHuntGroupGUID, using the proposed value; any other column is recorded under its own
    ''' table and column. The entry is always keyed by the set's primary standard button.
    ''' </summary>
    Private Sub pilotMember_ColumnChanged(ByVal s As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim colName As String = e.Column.ColumnName
        Dim tbl As String = e.Row.Table.TableName
        If e.Column.ColumnName = SwitchHuntGroup.Fields.Hunt_Group_Name.ToString Then
            colName = SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString
            tbl = SwitchHuntGroupMember.TblName
        End If
        confSet.SetScriptFieldToValue(tbl, colName, e.ProposedValue, Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)
    End Sub
    ''' <summary>
    ''' Completes the hunt group request sent by mlhgMemberLoaded, so MemberData is already set when
    ''' this runs.
    ''' </summary>
    Private Sub mlhgPrimaryLoaded(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        ' Balances the increment made when the request was sent.
        Me.confSet.UpdateAsyncProcessesRunning(-1)
        Me.PilotMs = e
        Me.PilotData = e.GetValueFromHash(Of DataSet)("DataSet")
        AddHandler Me.PilotData.Tables(SwitchHuntGroup.TblName).ColumnChanged, AddressOf pilotMember_ColumnChanged
        ' Pilot data becomes the exposed ModelState and Data only where the member handler has not
        ' already set them; for a primary set ModelState is set by the member handler only when
        ' the member row was missing.
        If Me.ModelState Is Nothing Then Me.ModelState = e
        If Me.Data Is Nothing Then Me.Data = e.GetValueFromHash(Of DataSet)("DataSet")
        If confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
            RaiseEvent Loaded(s, EventArgs.Empty)
            ' A new primary set gets a member row that links its primary line and button to the
            ' hunt group row at index 0.
            If Me._isNew Then
                Dim shgg As New SwitchHuntGroup
                Dim hgr As DataRow = Me.PilotData.Tables(shgg.TableName).Rows(0)
                Dim shggm As New SwitchHuntGroupMember
                Dim mdr As DataRow = Me.MemberData.Tables(shggm.TableName).NewRow
                mdr(shggm.Fn(SwitchHuntGroupMember.Fields.GUID, False)) = System.Guid.NewGuid
                mdr(shggm.Fn(SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, False)) = hgr(shgg.Fn(SwitchHuntGroup.Fields.GUID, False))
                ' member_ColumnChanged ignores detached rows, so values set before Rows.Add reach
                ' no script; Position is given a placeholder here and its real value only after
                ' the add.
                mdr(shggm.Fn(SwitchHuntGroupMember.Fields.Position, False)) = -1
                mdr(shggm.Fn(SwitchHuntGroupMember.Fields.SetButtonGUID, False)) = Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.SetButtonGUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
                mdr(shggm.Fn(SwitchHuntGroupMember.Fields.Member, False)) = Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.DirectoryLineGUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
                Me.MemberData.Tables(shggm.TableName).Rows.Add(mdr)
                ' With the row attached, this assignment raises ColumnChanged, and
                ' member_ColumnChanged (which forwards every column for a primary set) records the
                ' starting position in the set's script.
                mdr(shggm.Fn(SwitchHuntGroupMember.Fields.Position, False)) = Me._startingPosition
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns a switch configured set's member or pilot data of a multiline hunt group
    ''' </summary>
    Public Property Data As DataSet
    ''' <summary>
    ''' For a member set this is the member model state; for a primary set it normally becomes the
    ''' pilot model state in mlhgPrimaryLoaded.
    ''' </summary>
    Public Property ModelState As ModelState
    ''' <summary>
    ''' Hunt group dataset; HuntGroupLoaded replaces it when a member set picks a different hunt
    ''' group.
    ''' </summary>
    Public Property PilotData As DataSet
    Private Property PilotMs As ModelState
    ''' <summary>
    ''' Member dataset; CanSave, Save and Delete treat Nothing as not yet loaded and return without
    ''' acting.
    ''' </summary>
    Public Property MemberData As DataSet
    Private Property MemberMs As ModelState
    ''' <summary>
    ''' Handles the next-position request sent when a member set picks a hunt group, writing the
    ''' returned position into member row 0 and its script entry.
    ''' </summary>
    Private Sub NextPositionCompleted(ByVal s As Object, ByVal e As ModelState)
        Me.confSet.UpdateAsyncProcessesRunning(-1)
        Dim drw As DataRow = Me.MemberData.Tables(SwitchHuntGroupMember.TblName).Rows(0)
        Dim nextPos As Integer = e.HashTable("SwitchHuntMemberNextPosition")
        ' The row assignment raises ColumnChanged, but member_ColumnChanged ignores Position on a
        ' member set, so the script is set explicitly on the next line.
        drw(SwitchHuntGroupMember.Fields.Position.ToString) = nextPos
        confSet.SetScriptFieldToValue(SwitchHuntGroupMember.TblName, SwitchHuntGroupMember.Fields.Position.ToString, nextPos, Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)
    End Sub

    ''' <summary>
    ''' Handles the lookup of a newly picked hunt group: its dataset replaces PilotData, and
    ''' Description, ForwardNoAnswerPilot and ForwardNoAnswerDelay from its first row are copied
    ''' into the set's script.
    ''' </summary>
    Private Sub HuntGroupLoaded(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        Me.confSet.UpdateAsyncProcessesRunning(-1)
        Me.PilotData = e.GetValueFromHash(Of DataSet)("DataSet")
        Me.PilotMs = e
        Dim drw As DataRow = Me.PilotData.Tables(SwitchHuntGroup.TblName).Rows(0)
        confSet.SetScriptFieldToValue(SwitchHuntGroup.TblName, SwitchHuntGroup.Fields.Description.ToString, drw(SwitchHuntGroup.Fields.Description.ToString), Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)
        confSet.SetScriptFieldToValue(SwitchHuntGroup.TblName, SwitchHuntGroup.Fields.ForwardNoAnswerPilot.ToString, drw(SwitchHuntGroup.Fields.ForwardNoAnswerPilot.ToString), Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)
        confSet.SetScriptFieldToValue(SwitchHuntGroup.TblName, SwitchHuntGroup.Fields.ForwardNoAnswerDelay.ToString, drw(SwitchHuntGroup.Fields.ForwardNoAnswerDelay.ToString), Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)
    End Sub
    ''' <summary>
    ''' Handles ColumnChanged on the member table. A member set reacts only to
    ''' DirectoryHuntGroupGUID, while a primary set forwards every column change.
    ''' </summary>
    Private Sub member_ColumnChanged(ByVal s As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName <> SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString AndAlso confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember Then Return
        ' Rows still being filled before Rows.Add are detached and must not produce script
        ' entries.
        If e.Row.RowState = DataRowState.Detached Then Return
        Dim sw As New SwitchHuntGroupMember
        If Me.MemberData.Tables(sw.TableName).Rows.Count = 0 Then Return
        Dim index As New SwitchArgumentIndex(Me.MemberData)
        ' ColumnChanged is raised after the value is stored, so reading row 0's current value
        ' through the index yields the new value.
        confSet.SetScriptFieldToValue(SwitchHuntGroupMember.TblName, e.Column.ColumnName, index.GetValue(SwitchHuntGroupMember.TblName, e.Column.ColumnName, 0, DataRowVersion.Current), Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)

        If confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember Then
            Dim dr As DataRow = Me.MemberData.Tables(sw.TableName).Rows(0)
            ' OrElse keeps the Guid cast from running on DBNull. A null or empty hunt group resets
            ' the position to 0 and clears the hunt group description in the script.
            If e.ProposedValue Is DBNull.Value OrElse CType(e.ProposedValue, System.Guid) = System.Guid.Empty Then
                'We are setting the position to 0 since the hunt group was changed, or removed.
                dr(sw.Fn(SwitchHuntGroupMember.Fields.Position, False)) = 0
                ' The Position assignment above does not reach the script on a member set, because
                ' this handler ignores that column, so it is written here.
                confSet.SetScriptFieldToValue(SwitchHuntGroupMember.TblName, SwitchHuntGroupMember.Fields.Position.ToString, 0, Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)
                confSet.SetScriptFieldToValue(SwitchHuntGroup.TblName, SwitchHuntGroup.Fields.Description.ToString, String.Empty, Nothing, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Unchanged, True, Nothing)
            ElseIf Not IsGuidValueEmpty(e.ProposedValue) Then
                ' Sends two independent asynchronous requests, one for the next position in the
                ' chosen hunt group and one for that hunt group's record. Each adds one to the
                ' running count, and NextPositionCompleted and HuntGroupLoaded each subtract one.
                Dim getNextPosition As New ModelState("MultilineHuntGroupManagment.LIST.GETNEXTPOSITION")
                getNextPosition.HashTable.Add("SwitchHuntGroupGUID", e.ProposedValue)
                WinController.TransferControlAsync(getNextPosition, AddressOf NextPositionCompleted)
                Me.confSet.UpdateAsyncProcessesRunning(1)
                'Get hunt group information
                Dim ms As New ModelState("HuntGroup.SELECT")
                ms.HashTable.Item("NoDropDown") = True
                ms.HashTable.Item("GUID") = e.ProposedValue
                WinController.TransferControlAsync(ms, AddressOf HuntGroupLoaded)
                Me.confSet.UpdateAsyncProcessesRunning(1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Completes Load's member request; it chains the hunt group request and, for a member set,
    ''' raises Loaded.
    ''' </summary>
    Private Sub mlhgMemberLoaded(ByVal s As Object, ByVal e As ModelState)
        Me.confSet.UpdateAsyncProcessesRunning(-1)
        Me.MemberMs = e
        Me.MemberData = e.GetValueFromHash(Of DataSet)("DataSet")

        'this is a hunt group member the set should have a hunt group member associated with it because we found its full info on the first screen
        If Not _isNew AndAlso Me.MemberData.Tables(SwitchHuntGroupMember.TblName).Rows.Count = 0 Then
            ' An existing set with no member row stops here: the member data is exposed but no
            ' handler or hunt group request is set up, and CanSave then returns False.
            DisplayMessage.Show("No member information could be found for this Multiline Hunt Group Member. Verify this record has been completely synced successfully using both the configured set and hunt group syncs.")
            ModelState = MemberMs
            Me.Data = MemberData
            Return
        End If
        ' Subscribed only after the row check, so edits made from here on reach the set's scripts.
        AddHandler Me.MemberData.Tables(SwitchHuntGroupMember.TblName).ColumnChanged, AddressOf member_ColumnChanged

        Dim sm As New SetMain
        ' A one-row SetMain table with a Guid column is added when missing, and its changes are
        ' accepted at once so only the switch GUID written below is pending.
        If Not MemberData.Tables.Contains(sm.TableName) Then
            Dim t As New DataTable(sm.TableName)
            t.Columns.Add(sm.Fn(SetMain.Fields.Guid, False), GetType(System.Guid))
            t.Rows.Add()
            MemberData.Tables.Add(t)
            t.AcceptChanges()
        End If
        ' This leaves the SetMain row modified; HasChanges accepts changes to this table so the
        ' write does not count as an edit.
        MemberData.Tables(sm.TableName).Rows(0)(sm.Fn(SetMain.Fields.Guid, False)) = Me._switchGuid

        'Describe the load of the hunt group.
        Dim ms As ModelState
        ' A new set begins a new hunt group; an existing one selects the hunt group referenced by
        ' the member row's DirectoryHuntGroupGUID.
        If Me._isNew Then
            ms = New ModelState("HuntGroup.INSERT.BEGIN")
        Else
            ms = New ModelState("HuntGroup.SELECT")
            ms.HashTable("GUID") = Me.MemberData.Tables(SwitchHuntGroupMember.TblName).Rows(0)(SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString)
        End If
        ms.SecurityActionKey = "SetManagement.SELECT"

        WinController.TransferControlAsync(ms, AddressOf mlhgPrimaryLoaded)
        Me.confSet.UpdateAsyncProcessesRunning(1)

        ' A member set raises Loaded here without waiting for the hunt group; a primary set raises
        ' it in mlhgPrimaryLoaded instead.
        If confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember Then
            ModelState = e
            RaiseEvent Loaded(s, EventArgs.Empty)
        End If
        ' On this path Data becomes the member dataset, replacing a pilot dataset if
        ' mlhgPrimaryLoaded has already set one.
        Me.Data = e.GetValueFromHash(Of DataSet)("DataSet")
    End Sub
    ''' <summary>
    ''' Every ButtonsLoaded raised by the set starts the whole load chain again.
    ''' </summary>
    Private Sub confSet_ButtonsLoaded(ByVal s As Object, ByVal e As EventArgs)
        Load()
    End Sub
    ''' <summary>
    ''' With nothing loaded there is nothing to block the set's save; a loaded dataset without a
    ''' member row blocks it.
    ''' </summary>
    Public Function CanSave() As Boolean
        If Me.MemberData Is Nothing Then Return True
        If Me.MemberData.Tables(SwitchHuntGroupMember.TblName).Rows.Count = 0 Then Return False
        Return True
    End Function
    Public Sub Save()
        If Me.MemberData Is Nothing Then Return
        ' A set just converted from standard is only marked new here, and nothing is sent to the
        ' server.
        If ConvertedFromStandard Then
            _isNew = True
        Else
            Dim shgm As New SwitchHuntGroupMember
            If Me.confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                Dim shg As New SwitchHuntGroup
                ' A primary set brings its hunt group row's switch and pilot line into step with
                ' the set's device and primary line before saving.
                Dim shgr As DataRow = PilotData.Tables(shg.TableName).Rows(0)
                ' Switch and pilot line GUIDs are copied from the set only when they differ, so
                ' an unchanged row is not marked modified.
                If Not Unique.Utilities.GuidHelper.ObjectToGuid(shgr(shg.Fn(SwitchHuntGroup.Fields.SwitchGUID, False))) = Unique.Utilities.GuidHelper.ObjectToGuid(Me.confSet.GetDeviceValue(View.ConfiguredSetDevice.Fields.SwitchGuid, DataRowVersion.Current)) Then
                    shgr(shg.Fn(SwitchHuntGroup.Fields.SwitchGUID, False)) = Me.confSet.GetDeviceValue(View.ConfiguredSetDevice.Fields.SwitchGuid, DataRowVersion.Current)
                End If
                If Not Unique.Utilities.GuidHelper.ObjectToGuid(shgr(shg.Fn(SwitchHuntGroup.Fields.Pilot_Member, False))) = Unique.Utilities.GuidHelper.ObjectToGuid(Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.DirectoryLineGUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)) Then
                    shgr(shg.Fn(SwitchHuntGroup.Fields.Pilot_Member, False)) = Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.DirectoryLineGUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
                End If
            End If
            Dim shgmr As DataRow = Me.MemberData.Tables(shgm.TableName).Rows(0)
            ' The member's button is the set's button as the set saves it (its GUID; a new set's SetButtonGUID column is another key).
            If Not Unique.Utilities.GuidHelper.ObjectToGuid(shgmr(shgm.Fn(SwitchHuntGroupMember.Fields.SetButtonGUID, False))) = Unique.Utilities.GuidHelper.ObjectToGuid(Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.GUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)) Then
                shgmr(shgm.Fn(SwitchHuntGroupMember.Fields.SetButtonGUID, False)) = Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.GUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
            End If
            ' The member is the set's primary directory line (the hunt group data object and the views read it so).
            If IsGuidValueEmpty(shgmr(shgm.Fn(SwitchHuntGroupMember.Fields.Member, False))) Then shgmr(shgm.Fn(SwitchHuntGroupMember.Fields.Member, False)) = Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.DirectoryLineGUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
            ' Action keys follow _isNew; for a member set the pilot model state is neither changed
            ' nor sent.
            If Me._isNew Then
                If confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                    Me.PilotMs.ActionKey = "HuntGroup.INSERT"
                    Me.PilotMs.SecurityActionKey = "SetManagement.INSERT"
                End If
                Me.MemberMs.ActionKey = "HuntGroupMember.INSERT"
                Me.MemberMs.SecurityActionKey = "SetManagement.INSERT"
            Else
                If confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                    Me.PilotMs.ActionKey = "HuntGroup.UPDATE"
                    Me.PilotMs.SecurityActionKey = "SetManagement.UPDATE"
                End If
                Me.MemberMs.ActionKey = "HuntGroupMember.UPDATE"
                Me.MemberMs.SecurityActionKey = "SetManagement.UPDATE"
            End If
            ' Sends synchronously, the hunt group before the member; Delete uses the reverse
            ' order.
            If confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                WinController.TransferControl(Me.PilotMs)
            End If
            WinController.TransferControl(Me.MemberMs)
            ' After the sends, the next Save updates rather than inserts.
            Me._isNew = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True when nothing is loaded or the deletions were sent; it returns False only when
    ''' the member row is missing, after telling the user.
    ''' </summary>
    Public Function Delete() As Boolean

        If Me.MemberData Is Nothing Then Return True
        If Me.MemberData.Tables(SwitchHuntGroupMember.TblName).Rows.Count = 0 Then
            DisplayMessage.Show("Unable to delete this multiline hunt group it is missing information")
            Return False
        End If
        ' Only records of an already stored set are deleted. A new set has none, so there is
        ' nothing to delete.
        If Not Me.confSet.IsNew Then
            'Describe the deletion of the hunt group.
            If Me.confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                Me.PilotMs.ActionKey = "HuntGroup.DELETE"
                Me.PilotMs.SecurityActionKey = "SetManagement.DELETE"
                Me.PilotMs.HashTable.Item("GUID") = Me.PilotData.Tables(SwitchHuntGroup.TblName).Rows(0)("GUID")
            End If

            'Describe the deletion of the hunt group member.
            Me.MemberMs.ActionKey = "HuntGroupMember.DELETE"
            Me.MemberMs.SecurityActionKey = "SetManagement.DELETE"
            Me.MemberMs.HashTable.Item("GUID") = MemberData.Tables(SwitchHuntGroupMember.TblName).Rows(0)("GUID")
            ' The member is deleted first, then the hunt group for a primary set.
            WinController.TransferControl(Me.MemberMs)
            If Me.confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                WinController.TransferControl(Me.PilotMs)
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Starts the load chain: this member request, then mlhgMemberLoaded's hunt group request, then
    ''' mlhgPrimaryLoaded. An existing set is looked up by its primary standard button's
    ''' SetButtonGUID.
    ''' </summary>
    Public Sub Load()
        ' Captured now so that mlhgMemberLoaded can write it into the SetMain table.
        Me._switchGuid = Me.confSet.GetDeviceValue(View.ConfiguredSetDevice.Fields.SwitchGuid, DataRowVersion.Current)
        'Describe the load of the multiline hunt group.
        Dim ms As ModelState
        If Me._isNew Then
            ms = New ModelState("HuntGroupMember.INSERT.BEGIN")
        Else
            ms = New ModelState("HuntGroupMember.SELECT.ByNumber")
            ms.HashTable("GUID") = Me.confSet.GetButtonValue(View.ConfiguredSetButton.Fields.SetButtonGUID, Me.confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
        End If
        ms.SecurityActionKey = "SetManagement.SELECT"

        WinController.TransferControlAsync(ms, AddressOf mlhgMemberLoaded)
        ' Raised after sending; mlhgMemberLoaded lowers it again.
        Me.confSet.UpdateAsyncProcessesRunning(1)

    End Sub
    ''' <summary>
    ''' Pending changes in DropDown_ tables and in SetMain are committed before asking, so lookup
    ''' data and the locally written switch GUID never count as edits. This getter therefore changes
    ''' those tables' row states.
    ''' </summary>
    Public ReadOnly Property HasChanges() As Boolean
        Get
            If Not ConvertedFromStandard Then
                For Each dt As DataTable In Me.Data.Tables
                    If dt.TableName.Contains("DropDown_") OrElse dt.TableName = SetMain.TblName Then
                        dt.AcceptChanges()
                    End If
                Next
                Return Me.Data.HasChanges
            Else
                'We have been converted from a standard set and until we add the new pilot we should not consider the set changed.
                Return False
            End If

        End Get
    End Property
    ''' <summary>
    ''' A new set that was not converted from standard and has scripts loses its SetMain and
    ''' DirectoryLine script rows on button 0; otherwise the set itself is deleted with
    ''' IgnoreRecord. In both cases the install scripts are reloaded when the set has a set type.
    ''' </summary>
    Public Sub ConvertTo()
        'If this was a brand new set that was converted to a IH set
        If Me._isNew AndAlso Not ConvertedFromStandard AndAlso confSet.Scripts IsNot Nothing Then

            Dim si As New SwitchScriptMain
            ' Select() returns an array of rows, so deleting rows while iterating the query does
            ' not disturb the enumeration; rows already deleted are filtered out first.
            Dim qry = From scpt As DataRow In Me.confSet.Scripts.Tables(si.TableName).Select()
                      Where scpt.RowState <> DataRowState.Deleted AndAlso _
                            (Convert.ToString(scpt(si.Fn(SwitchScriptMain.Fields.Table, False))) = SetMain.TblName OrElse _
                             Convert.ToString(scpt(si.Fn(SwitchScriptMain.Fields.Table, False))) = DirectoryLine.TblName) AndAlso _
                             CInt(scpt(si.Fn(SwitchScriptMain.Fields.ButtonNumber, False))) = 0

            If qry.Count > 0 Then
                For Each scpt In qry
                    scpt.Delete()
                Next
            End If

        Else
            confSet.Delete(ConfiguredSetDevice.ActionProcessing.IgnoreRecord, False)
        End If

        If Me.confSet.SetType IsNot Nothing Then Me.confSet.LoadInstallScriptsForExistingSet()

    End Sub
    ''' <summary>
    ''' Returns False when CanSave fails. Only a member at the starting position needs a synchronous
    ''' server check. For example, with starting position 1 and member position 1, the request
    ''' carries the hunt group GUID and position 1, and a ReturnValue of True makes this False. Any
    ''' other position returns True without a request.
    ''' </summary>
    Public ReadOnly Property CanDelete() As Boolean
        Get
            If CanSave() Then
                Dim shgm As New SwitchHuntGroupMember
                Dim shg As New SwitchHuntGroup
                Dim pos As Integer = Me.MemberData.Tables(shgm.TableName).Rows(0)(shgm.Fn(SwitchHuntGroupMember.Fields.Position, False))
                If pos = Me._startingPosition Then
                    Dim ms As New ModelState("MultilineHuntGroupManagment.LIST.CheckForDependentMembers")
                    ms.SecurityActionKey = "SetManagement.SELECT"
                    ms.HashTable.Item("GUID") = Me.PilotData.Tables(shg.TableName).Rows(0)(shg.Fn(SwitchHuntGroup.Fields.GUID, False))
                    ms.HashTable.Item("Position") = pos

                    WinController.TransferControl(ms)
                    Return Not CBool(ms.HashTable.Item("ReturnValue"))
                End If
                Return True

            End If
            Return False

        End Get
    End Property
    ''' <summary>
    ''' Setting True also forces _isNew to True, so the hunt group data is treated as new; setting
    ''' False leaves _isNew unchanged. While True, HasChanges reports False and Save sends nothing.
    ''' </summary>
    Public Property ConvertedFromStandard() As Boolean
        Get
            Return Me._convertedFromStandard
        End Get
        Set(ByVal value As Boolean)
            Me._convertedFromStandard = value
            If value Then Me._isNew = True
        End Set
    End Property
    Private _convertedFromStandard As Boolean
    ''' <summary>
    ''' Validates row 0 of the first table of the member dataset (member set) or the hunt group
    ''' dataset (primary set). It returns False without checking when the matching dataset is not
    ''' loaded.
    ''' </summary>
    Public Function GetErrors(ByVal errs As ConfiguredSetDevice.HasErrorInfo) As Boolean
        Dim dt As DataTable
        If Me.confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember AndAlso Me.MemberData IsNot Nothing Then
            dt = Me.MemberData.Tables(0)
        ElseIf Me.confType = Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary AndAlso Me.PilotData IsNot Nothing Then
            dt = Me.PilotData.Tables(0)
        Else
            Return False
        End If

        Dim dr As DataRow = dt.Rows(0)
        For Each col As DataColumn In dt.Columns
            ' These four columns are skipped because Save fills them from the set itself.
            If col.ColumnName = Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.Pilot_Member.ToString OrElse _
                  col.ColumnName = Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.SwitchGUID.ToString OrElse _
                  col.ColumnName = Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.SetButtonGUID.ToString OrElse _
                  col.ColumnName = Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.Member.ToString Then Continue For
            Dim haveError As Boolean = False
            If Unique.CAIRS.Common.Display.Properties.ColumnRequired(col) Then

                ' A required Guid column fails when empty, a string column when blank after
                ' trimming, and any other type when DBNull.
                If col.DataType Is GetType(System.Guid) Then
                    If IsGuidValueEmpty(dr(col.ColumnName)) Then
                        haveError = True
                    End If
                ElseIf col.DataType Is GetType(String) Then
                    If String.IsNullOrEmpty(Convert.ToString(dr(col.ColumnName)).Trim) Then
                        haveError = True
                    End If
                Else
                    If dr(col.ColumnName) Is DBNull.Value OrElse _
                        dr(col.ColumnName) Is Activator.CreateInstance(col.DataType) Then
                        haveError = True
                    End If
                End If

            End If
            ' For example, a required column captioned Description left blank gets the row error
            ' "Description is a required field", and the list gets the same text followed by "in
            ' the multiline hunt group properties". Columns that pass have their error cleared, so
            ' fixed fields stop showing one.
            If haveError Then
                Dim caption As String = col.Caption
                Dim strError As String = caption + " is a required field"
                dr.SetColumnError(col, strError)
                strError += " in the multiline hunt group properties"
                errs.LstErrors.Add(strError)
            Else
                dr.SetColumnError(col, String.Empty)
            End If

        Next
        ' This only ever sets errs.HasErrors to True, never back to False. The return value
        ' reflects every row error in the table, including errors not set by this method.
        If dt.HasErrors Then errs.HasErrors = True
        Return dt.HasErrors
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Calls after the first do nothing. Only a disposing call clears the Loaded handler and
        ' unhooks the ColumnChanged handlers from the current datasets, so those tables stop
        ' calling back into this object.
        If Not Me.disposedValue Then
            If disposing Then
                _loaded = Nothing
                If Me.PilotData IsNot Nothing Then
                    RemoveHandler Me.PilotData.Tables(SwitchHuntGroup.TblName).ColumnChanged, AddressOf pilotMember_ColumnChanged
                End If
                If Me.MemberData IsNot Nothing Then
                    RemoveHandler Me.MemberData.Tables(SwitchHuntGroupMember.TblName).ColumnChanged, AddressOf member_ColumnChanged
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
