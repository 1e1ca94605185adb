' Loads, edits and saves one configured set's speed dial group and its members through model-state
' requests. Construction subscribes to the set's ButtonsLoaded, which calls Load. Its reply,
' SpdGrpLoaded, stores the group, copies in the switch and directory line keys, and requests the
' members; that reply, SpdMembersLoaded, stores them and watches column edits. Each asynchronous
' request raises the set's running-process count by one, and its reply lowers it. Member adds,
' deletes and edits record scripts on the set, each tied to a request guid kept in MemberRequest.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class SpeedDialGroupManagment
    Implements IDisposable

#Region " Events and Event Handlers "

    Private _groupLoaded As EventHandler
    Private _membersLoaded As EventHandler

    ''' <summary>
    ''' Holds a single handler: adding replaces whatever was stored, so only the last subscriber is
    ''' called, and removing clears it whatever handler is passed.
    ''' </summary>
    Public Custom Event GroupLoaded As EventHandler
        AddHandler(ByVal value As EventHandler)
            _groupLoaded = value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            _groupLoaded = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            ' Raising with no handler stored does nothing.
            If _groupLoaded IsNot Nothing Then
                _groupLoaded.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Keeps one handler the same way as GroupLoaded; SpdMembersLoaded raises it with the reply's
    ''' sender.
    ''' </summary>
    Public Custom Event MembersLoaded As EventHandler
        AddHandler(ByVal value As EventHandler)
            _membersLoaded = value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            _membersLoaded = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            If _membersLoaded IsNot Nothing Then
                _membersLoaded.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The group is the set's primary number button's line: a new set has that button (the set adds
    ''' it before ButtonsLoaded), and SpdGrpLoaded reads its line later.
    ''' </summary>
    Private Sub confSet_ButtonsLoaded(ByVal s As Object, ByVal e As EventArgs)
        ' Each ButtonsLoaded raise starts a new group request, so a second raise loads the group
        ' and its members again.
        Load()
    End Sub

    Private Sub Members_ColumnChanged(ByVal s As Object, ByVal e As DataColumnChangeEventArgs)
        Dim memberGuid As Guid
        Dim speedDialGroupMemberGuid As Guid

        ' Fields set on a row made by NewRow but not yet added fire this event while the row is
        ' detached; AddMember sets four fields that way, and those produce no update scripts.
        If e.Row.RowState = DataRowState.Detached Then
            Exit Sub
        End If

        ' The changed row's own guid column identifies the member whose request the script is tied
        ' to.
        memberGuid = CType(e.Row.Item(SpdMemSchema.Fn(SpeedDialGroupMember.Fields.Guid, False)), Guid)

        ' AddMember and DeleteMember create a request for their member; a row loaded from the
        ' database gets one here on its first edit.
        If Not MemberRequest.Any(Function(m) m.Value = memberGuid) Then
            ' The key is a fresh request guid and the value is the member guid, the same shape
            ' AddMember and DeleteMember use.
            _memRequest.Add(Guid.NewGuid(), memberGuid)
        End If
        ' When a member has several requests, for instance after AddMember and then DeleteMember,
        ' the first one the dictionary enumerates is used.
        speedDialGroupMemberGuid = MemberRequest.Where(Function(m) m.Value = memberGuid).First().Key
        ' Records a script update on the member table for the changed column with its new value,
        ' tied to that member's request guid.
        confSet.SetScriptFieldToValue(SpdMemSchema.TableName, e.Column.ColumnName, e.ProposedValue, e.ProposedValue, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Empty, False, False, False, "", Unique.CAIRS.Common.Schema.SwitchScriptTableAssoc.DataRowState.ScriptUpdate, True,
                                      speedDialGroupMemberGuid)
    End Sub

    ''' <summary>
    ''' Reply to the member request sent from SpdGrpLoaded.
    ''' </summary>
    Private Sub SpdMembersLoaded(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)

        ' Balances the increment made when SpdGrpLoaded sent this request.
        confSet.UpdateAsyncProcessesRunning(-1)
        ' The reply carries its data under the hash key DataSet; the state itself is kept for Save
        ' and Delete.
        Me.Members = e.GetValueFromHash(Of DataSet)("DataSet")
        Me.MembersMs = e
        ' Attached only after the loaded rows are in place, so loading itself produces no scripts.
        AddHandler Members.Tables(SpdMemSchema.TableName).ColumnChanged, New DataColumnChangeEventHandler(AddressOf Members_ColumnChanged)
        RaiseEvent MembersLoaded(s, EventArgs.Empty)
    End Sub

    Private _Members As DataSet
    ''' <summary>
    ''' Set by SpdMembersLoaded; AddMember, DeleteMember, GetHighestPosition and Delete all need it
    ''' loaded.
    ''' </summary>
    Public Property Members As DataSet
        Get
            Return _Members
        End Get
        Set(value As DataSet)
            _Members = value
        End Set
    End Property


    Private _MembersMs As Unique.Utilities.ModelState
    ''' <summary>
    ''' Kept so Save and Delete can resend the member state with a new action key.
    ''' </summary>
    Public Property MembersMs As Unique.Utilities.ModelState
        Get
            Return _MembersMs
        End Get
        Set(value As Unique.Utilities.ModelState)
            _MembersMs = value
        End Set
    End Property


    ''' <summary>
    ''' Reply to the group request sent by Load.
    ''' </summary>
    Private Sub SpdGrpLoaded(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        Dim ms As Unique.Utilities.ModelState
        Dim dr As DataRow

        ' Balances the increment made in Load.
        confSet.UpdateAsyncProcessesRunning(-1)
        Group = e.GetValueFromHash(Of DataSet)("DataSet")
        GroupMs = e
        ' Handlers run before the switch and the set's line are written into the row below.
        RaiseEvent GroupLoaded(s, EventArgs.Empty)

        ' Assumes the group table holds at least one row; only row 0 is used. The keys are written only when they differ, so a
        ' reopened group that holds them is not marked modified.
        dr = Group.Tables(SpdGrpSchema.TableName).Rows(0)
        If Unique.Utilities.GuidHelper.ObjectToGuid(dr.Item(SpdGrpSchema.Fn(SpeedDialGroup.Fields.SwitchGUID, False))) <> Unique.Utilities.GuidHelper.ObjectToGuid(confSet.GetDeviceValue(View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current)) Then dr.Item(SpdGrpSchema.Fn(SpeedDialGroup.Fields.SwitchGUID, False)) = confSet.GetDeviceValue(View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current)
        ' The directory line comes from the set's standard button at index 0 under its primary
        ' key, the same lookup Load uses to select the group.
        If Unique.Utilities.GuidHelper.ObjectToGuid(dr.Item(SpdGrpSchema.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, False))) <> Unique.Utilities.GuidHelper.ObjectToGuid(confSet.GetButtonValue(View.ConfiguredSetButton.Fields.DirectoryLineGUID, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)) Then dr.Item(SpdGrpSchema.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, False)) = confSet.GetButtonValue(View.ConfiguredSetButton.Fields.DirectoryLineGUID, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
        dr = Nothing

        ' A new set starts a member insert; an existing one selects members by the group's guid
        ' from row 0.
        If confSet.IsNew = True Then
            ms = New Unique.Utilities.ModelState("SpeedDialGroupMember.INSERT.BEGIN")
        Else
            ms = New Unique.Utilities.ModelState("SpeedDialGroupMember.SELECT")
            ms.HashTable.Item("GUID") = Group.Tables(SpdGrpSchema.TableName).Rows(0).Item(SpdGrpSchema.Fn(SpeedDialGroup.Fields.Guid, False))
        End If
        ' Both branches use the SELECT security key, as the group request in Load does.
        ms.SecurityActionKey = "SpeedDialGroupManagement.SELECT"
        WinController.TransferControlAsync(ms, AddressOf SpdMembersLoaded)
        ' Counted after sending; SpdMembersLoaded lowers the count again.
        confSet.UpdateAsyncProcessesRunning(1)
    End Sub

    Private _Group As DataSet
    ''' <summary>
    ''' Set by SpdGrpLoaded; only row 0 of the group table is read anywhere here.
    ''' </summary>
    Public Property Group As DataSet
        Get
            Return _Group
        End Get
        Set(value As DataSet)
            _Group = value
        End Set
    End Property


    Private _GroupMs As Unique.Utilities.ModelState
    ''' <summary>
    ''' Reused by Save and Delete, which change its action keys and send it back.
    ''' </summary>
    Public Property GroupMs As Unique.Utilities.ModelState
        Get
            Return _GroupMs
        End Get
        Set(value As Unique.Utilities.ModelState)
            _GroupMs = value
        End Set
    End Property

    ''' <summary>Maps each member request guid (the key) to the speed dial group member guid it was made for (the value)</summary>
    Private _memRequest As Dictionary(Of Guid, Guid) = New Dictionary(Of Guid, Guid)

    ''' <summary>
    ''' Returns the live dictionary, so callers see the entries added here and can change them.
    ''' </summary>
    Public ReadOnly Property MemberRequest As Dictionary(Of Guid, Guid)
        Get
            Return _memRequest
        End Get
    End Property

#End Region

#Region " Public Methods and Properties "

#Region " Groups "


    ''' <summary>
    ''' Appends a member row to the loaded group and records an add script for it, returning the new
    ''' member guid.
    ''' </summary>
    Public Function AddMember() As Guid
        Dim dr As DataRow
        Dim g As Guid

        g = Guid.NewGuid()
        dr = Members.Tables(SpdMemSchema.TableName).NewRow
        dr.Item(SpdMemSchema.Fn(SpeedDialGroupMember.Fields.Guid, False)) = g
        ' Links the member to the group through row 0's guid, so Group must be loaded first.
        dr.Item(SpdMemSchema.Fn(SpeedDialGroupMember.Fields.SpeedDialGroupGUID, False)) = Group.Tables(SpdGrpSchema.TableName).Rows(0).Item(SpdGrpSchema.Fn(SpeedDialGroup.Fields.Guid, False))
        ' Places the member after the highest current position: with positions 1, 2 and 5 the new
        ' one gets 6; with no members it gets 1.
        dr.Item(SpdMemSchema.Fn(SpeedDialGroupMember.Fields.Position, False)) = GetHighestPosition() + 1
        dr.Item(SpdMemSchema.Fn(SpeedDialGroupMember.Fields.Number, False)) = String.Empty

        ' The row is added only after its fields are filled, so Members_ColumnChanged skips those
        ' assignments as detached.
        Members.Tables(SpdMemSchema.TableName).Rows.Add(dr)

        Dim memRequestGuid = Guid.NewGuid()
        ' Registered before any edit, so Members_ColumnChanged finds this request for the member
        ' and adds none of its own.
        _memRequest.Add(memRequestGuid, g)

        ' The add script names the member table and its Number field, with the set's device guid
        ' and primary key, and is tied to this request guid.
        confSet.ScriptParameters.AddScriptToCollection(SpeedDialGroupMember.TblName, Unique.CAIRS.Common.Schema.SwitchScriptTableAssoc.DataRowState.ScriptAdd, confSet.GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.Guid, DataRowVersion.Current), 0, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Empty, SpeedDialGroupMember.TblName, SpeedDialGroupMember.Fields.Number.ToString, Nothing, True, memRequestGuid)

        Return g
    End Function

    ''' <summary>
    ''' Records a delete script for the member under a new request guid, then deletes its row.
    ''' </summary>
    Public Sub DeleteMember(ByVal memGuid As Guid)
        Dim drs As IEnumerable(Of DataRow)
        Dim drs2 As IEnumerable(Of DataRow)
        Dim memRequestGuid = Guid.NewGuid()
        ' A fresh request is added even if the member already has one, so a member can end up with
        ' several entries.
        _memRequest.Add(memRequestGuid, memGuid)

        confSet.ScriptParameters.AddScriptToCollection(SpeedDialGroupMember.TblName, Unique.CAIRS.Common.Schema.SwitchScriptTableAssoc.DataRowState.ScriptDelete, confSet.GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.Guid, DataRowVersion.Current), 0, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Empty, SpeedDialGroupMember.TblName, SpeedDialGroupMember.Fields.Number.ToString, Nothing, True, memRequestGuid)

        ' Rows already marked deleted are skipped before their guid is read, since reading a
        ' deleted row's current value throws.
        drs = Members.Tables(SpdMemSchema.TableName).Select().Where(Function(m) m.RowState <> DataRowState.Deleted AndAlso CType(m.Item(SpdMemSchema.Fn(SpeedDialGroupMember.Fields.Guid, False)), Guid) = memGuid)
        drs2 = drs.Select(Function(m) m)
        ' First throws InvalidOperationException when no undeleted row has memGuid. A row added
        ' since loading is removed outright by Delete, while a loaded row is only marked deleted.
        drs2.First.Delete()
    End Sub

    ''' <summary>
    ''' Select() with no arguments returns current rows only, so deleted members don't count; an
    ''' empty table gives 0, making the first new position 1.
    ''' </summary>
    Public Function GetHighestPosition() As Integer
        If Members.Tables(SpdMemSchema.TableName).Select().Length = 0 Then
            Return 0
        End If

        Return Members.Tables(SpdMemSchema.TableName).Select().Max(Function(m) CInt(m.Item(SpdMemSchema.Fn(SpeedDialGroupMember.Fields.Position, False))))
    End Function

    ''' <summary>
    ''' Requests the set's group; the reply goes to SpdGrpLoaded, which in turn loads the members.
    ''' </summary>
    Public Sub Load()
        Dim ms As Unique.Utilities.ModelState

        ' A new set starts an insert; an existing one selects the group by its number button's directory line.
        If confSet.IsNew = True Then
            ms = New Unique.Utilities.ModelState("SpeedDialGroup.INSERT.BEGIN")
        Else
            ms = New Unique.Utilities.ModelState("SpeedDialGroup.SELECT")
            ' The lookup key is the directory line of the set's standard button at index 0, the
            ' same value SpdGrpLoaded writes into the group row.
            ms.HashTable.Item("GUID") = confSet.GetButtonValue(View.ConfiguredSetButton.Fields.DirectoryLineGUID, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
        End If
        ms.SecurityActionKey = "SpeedDialGroupManagement.SELECT"
        WinController.TransferControlAsync(ms, AddressOf SpdGrpLoaded)
        ' Counted after the request is sent; SpdGrpLoaded lowers it again.
        confSet.UpdateAsyncProcessesRunning(1)
    End Sub


#End Region

    ''' <summary>
    ''' Nothing is loaded here; the first load starts when the set raises ButtonsLoaded.
    ''' </summary>
    Public Sub New(ByVal confSet As ConfiguredSetDevice)
        Me.confSet = confSet
        AddHandler Me.confSet.ButtonsLoaded, AddressOf confSet_ButtonsLoaded
    End Sub

    ''' <summary>
    ''' Sends the group state and then the member state synchronously, as inserts when isNew is True
    ''' and otherwise as updates; both states must already be set by the loads.
    ''' </summary>
    Public Sub Save(ByVal isNew As Boolean)
        Dim ms As Unique.Utilities.ModelState

        If isNew Then
            Me.GroupMs.ActionKey = "SpeedDialGroup.INSERT"
            Me.MembersMs.ActionKey = "SpeedDialGroupMember.INSERT"
            Me.GroupMs.SecurityActionKey = "SpeedDialGroupManagement.INSERT"
            Me.MembersMs.SecurityActionKey = "SpeedDialGroupManagement.INSERT"
        Else
            Me.GroupMs.ActionKey = "SpeedDialGroup.UPDATE"
            Me.MembersMs.ActionKey = "SpeedDialGroupMember.UPDATE"
            Me.GroupMs.SecurityActionKey = "SpeedDialGroupManagement.UPDATE"
            Me.MembersMs.SecurityActionKey = "SpeedDialGroupManagement.UPDATE"
        End If

        ms = Me.GroupMs
        WinController.TransferControl(ms)
        Me.GroupMs = ms

        ms = Me.MembersMs
        WinController.TransferControl(ms)
        Me.MembersMs = ms
    End Sub

    ''' <summary>
    ''' Marks every current member row deleted, then sends the member delete before the group
    ''' delete, the reverse of Save's order.
    ''' </summary>
    Public Sub Delete()
        Dim drs As IEnumerable(Of DataRow)
        Dim drs2 As IEnumerable(Of DataRow)
        Dim ms As Unique.Utilities.ModelState

        ' Select() returns an array of current rows, so deleting while enumerating does not
        ' disturb the loop.
        drs = Members.Tables(SpdMemSchema.TableName).Select().Where(Function(m) m.RowState <> DataRowState.Deleted)
        drs2 = drs.Select(Function(m) m)

        For Each dr As DataRow In drs2
            dr.Delete()
        Next

        Me.GroupMs.ActionKey = "SpeedDialGroup.DELETE"
        Me.MembersMs.ActionKey = "SpeedDialGroupMember.DELETE"
        Me.GroupMs.SecurityActionKey = "SpeedDialGroupManagement.DELETE"
        Me.MembersMs.SecurityActionKey = "SpeedDialGroupManagement.DELETE"
        ' The member state loses its GUID key, which SpdGrpLoaded sets to the group guid when it
        ' selects members, while the group state gets the group guid from row 0.
        Me.MembersMs.HashTable.Remove("GUID")
        Me.GroupMs.HashTable.Item("GUID") = Group.Tables(SpdGrpSchema.TableName).Rows(0).Item(SpdGrpSchema.Fn(SpeedDialGroup.Fields.Guid, False))

        ms = Me.MembersMs
        WinController.TransferControl(ms)
        Me.MembersMs = ms

        ms = Me.GroupMs
        WinController.TransferControl(ms)
        Me.GroupMs = ms
    End Sub

#Region " IDisposable Support "

    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>Dispose of this object</summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Unhooks from the set and the member table and drops both event handlers, only on the
        ' first call and only when disposing is True.
        If Not Me.disposedValue Then
            If disposing Then
                If confSet IsNot Nothing Then
                    RemoveHandler confSet.ButtonsLoaded, AddressOf confSet_ButtonsLoaded
                End If
                If Members IsNot Nothing Then
                    RemoveHandler Members.Tables(SpdMemSchema.TableName).ColumnChanged, AddressOf Members_ColumnChanged
                End If
                _membersLoaded = Nothing
                _groupLoaded = Nothing
            End If
        End If
        ' The flag is set whether or not disposing is True, so a Dispose(True) after
        ' Dispose(False) does no cleanup.
        Me.disposedValue = True
    End Sub

    ''' <summary>Dispose of this object</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Set once by the constructor; every load, script and save step reads the set's state through
    ''' it.
    ''' </summary>
    Private confSet As ConfiguredSetDevice
    ''' <summary>
    ''' Each manager holds its own group and member schema instances, whose TableName and Fn supply
    ''' every table and column name used here.
    ''' </summary>
    Private _spdGrpSchema As SpeedDialGroup = New SpeedDialGroup()

    ''' <summary>Gets the speed dial group schema</summary>
    Public ReadOnly Property SpdGrpSchema() As SpeedDialGroup
        Get
            Return _spdGrpSchema
        End Get
    End Property

    Private _spdMemSchema As SpeedDialGroupMember = New SpeedDialGroupMember()

    ''' <summary>Gets the schema of the speed dial group member</summary>
    Public ReadOnly Property SpdMemSchema() As SpeedDialGroupMember
        Get
            Return _spdMemSchema
        End Get
    End Property

#End Region

End Class
