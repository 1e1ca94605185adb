' Keeps a configured telephone set's DataSet (m_setRecord) in step with itself and relays its
' table changes to listeners. Column-change and row handlers on the record tables are turned into
' class events. Button numbers are shifted so the lowest button lines up with the device's primary
' key. Class-of-service and class-of-restriction GUID columns are paired with their display
' columns through the dropdown tables. Typed accessors and managers are exposed over the record.
' Before the code edits those tables itself, it detaches the handlers and reattaches them
' afterwards, so its own edits do not re-raise the change events. The ChangingParent flag and the
' cached m_switchType are state shared across calls.
Option Strict On
Option Explicit On

Imports Unique.Forms
Imports Unique.Utilities
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.CommonDisplayFields
Imports Unique.Cairs.Common.Classes
Imports Unique.CAIRS.Common.Schema
Imports Unique.WinController
Imports Unique.Cairs
Imports Unique.DTO.Table
Imports CAIRS.CAIRSConfiguration
Imports Microsoft.SqlServer.MessageBox
Imports Schema = Unique.CAIRS.Common.Schema
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton
Imports Switch = Unique.DTO.Table.Switch


Partial Public Class ConfiguredSet
    Implements IDisposable

#Region "9043 Scripting Changes"
#End Region

#Region "Interface"
    ''' <summary>
    ''' For each table in deviceDs, an existing table of the same name is emptied and then merged,
    ''' so it keeps the same DataTable object and any handlers attached to it while ending up with
    ''' the new rows. A table the record lacks is copied in, so deviceDs keeps its own table
    ''' instances.
    ''' </summary>
    Public Sub LoadNewDeviceInterface(ByVal deviceDs As DataSet)
        'Add any new tables from the newly created configured to the
        'current configured set tables.

        For Each tbl As DataTable In deviceDs.Tables
            If m_setRecord.Tables.Contains(tbl.TableName) Then
                'Clear and the merge the new
                m_setRecord.Tables(tbl.TableName).Rows.Clear()
                ' Clearing first matters because Merge alone would match rows by primary key and
                ' keep old rows that are absent from tbl.
                m_setRecord.Tables(tbl.TableName).Merge(tbl)
            Else
                'Copy the new, too...
                m_setRecord.Tables.Add(tbl.Copy)
            End If
        Next
    End Sub

#End Region

#Region "Private Member Variables"
#End Region

#Region "Intercom"

#Region "Intercom Delete Event Handler"
    ''' <summary>
    ''' Relays the IntercomGroupMember table's RowDeleted event as IntercomGroupDeleted, passing the
    ''' sender and arguments on unchanged.
    ''' </summary>
    Private Sub IntercomMemberDeleted(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        RaiseEvent IntercomGroupDeleted(sender, e)
    End Sub
#End Region
#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns True f this is a multilone Hunt Group (whether or not it is in the DB)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsMultilineHunt() As Boolean
        ' True when either the hunt group object or the hunt group member object exists. A set
        ' with neither is treated as a standard set.
        If (MultilineHuntGroup IsNot Nothing) OrElse (MultilineHuntGroupMember IsNot Nothing) Then
            Return True
        Else
            Return False
        End If
    End Function

#Region "Cancel Edit"


#End Region

#End Region

#Region "DevExpress Epic 48454 : Conversion between line type"

    ''' <summary>
    ''' Exposes m_SetTypeChanged. PerformConversion sets it to True only after it has actually
    ''' renumbered the buttons, and callers can reset it.
    ''' </summary>
    Public Property SetType_PrimaryNumberButtonChanged As Boolean
        Get
            Return m_SetTypeChanged
        End Get
        Set(value As Boolean)
            m_SetTypeChanged = value
        End Set
    End Property
    ''' <summary>
    ''' True only for a Line button whose number equals SetDevice.PrimaryKey. Any other input falls
    ''' through to the Boolean default False. Example with primary key 1: deleting Line button 1
    ''' gives True, while Line button 2 or a non-line button 1 gives False.
    ''' </summary>
    Public Overridable Function MustDeleteEntireSet(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType) As Boolean
        'when the button deleted is the primary key the entire set needs to be deleted:  when the set type is PRI and you delete the  TMN, delete the entire set.
        If btnType = SetTypeButton.ButtonType.Line AndAlso btnNumber = SetDevice.PrimaryKey Then
            Return True
        End If

    End Function
    ''' <summary>
    ''' Shifts every button number in SetButton and ButtonProperties by one shared offset, so the
    ''' lowest button equals SetDevice.PrimaryKey. It then records the primary key in
    ''' SetMain.Primary_Number_Button. Because both tables get the same offset, rows that match by
    ''' button number keep matching.
    ''' </summary>
    Protected Overridable Sub PerformConversion()
        ' Sets on a Unified Communications Manager switch are never renumbered.
        If SwitchType = Switch.SwitchType.Unified_Communications_Manager Then
            Exit Sub
        End If

        Dim controllingButton As Integer = SetDevice.PrimaryKey
        ' Both numbers are read before any row changes, so the offset stays fixed for the whole
        ' pass even though rows are rewritten in place.
        Dim firstButtonNumber As Integer = GetLowestConfSetBtn()

        If firstButtonNumber = controllingButton Then
            Exit Sub 'nothing to do since the setType and the button number MUST be aligned
        End If

        ' Each pass shifts every button by the gap between the lowest button and the primary key. For example, with a lowest button of 2 and
        ' a primary key of 1, buttons 2, 3, 4 become 1, 2, 3. SetButton rows and ButtonProperties
        ' rows get the same shift so the two tables keep matching button numbers.
        If firstButtonNumber > controllingButton Then
            'first button is 2 and conversion is 1
            'this one is harder they all change
            For Each rowConSetBtns As DataRow In SetRecord.Tables("SetButton").Rows
                ' Rows are changed while the loop runs over them. This is allowed because only a
                ' column value changes, not the membership of the collection.
                rowConSetBtns.Item(SetButton.Fields.ButtonNumber.ToString) = CInt(rowConSetBtns.Item(SetButton.Fields.ButtonNumber.ToString)) - (firstButtonNumber - controllingButton)
            Next
            For Each rowButtonProp As DataRow In ButtonPropertyDataSource.Rows
                rowButtonProp.Item(SetButton.Fields.ButtonNumber.ToString) = CInt(rowButtonProp.Item(SetButton.Fields.ButtonNumber.ToString)) - (firstButtonNumber - controllingButton)
                ' EndEdit commits any pending edit on each ButtonProperties row once its number
                ' has been rewritten.
                rowButtonProp.EndEdit()
            Next

        ElseIf firstButtonNumber < controllingButton Then
            'first button is 2 and conversion is 4
            for each row as datarow in  SetRecord.Tables("SetButton").Rows
                ' The offset is the primary key minus the lowest button. Example: lowest 2 and
                ' primary key 4 give an offset of 2, so buttons 2, 3, 4 become 4, 5, 6.
                row.Item(SetButton.Fields.ButtonNumber.ToString()) = CInt(row.Item(SetButton.Fields.ButtonNumber.ToString())) + (controllingButton - firstButtonNumber)
            Next
            For Each rowButtonProp As DataRow In ButtonPropertyDataSource.Rows
                rowButtonProp.Item(SetButton.Fields.ButtonNumber.ToString) = CInt(rowButtonProp.Item(SetButton.Fields.ButtonNumber.ToString)) + (controllingButton - firstButtonNumber)
                rowButtonProp.EndEdit()
            Next
        End If

        ' Reached only when a shift happened, because the earlier exits skip this step when
        ' nothing needed to change.
        m_SetTypeChanged = True
        ' SetMain must already hold at least one row, since Rows(0) is written without a count
        ' check.
        SetRecord.Tables("SetMain").Rows(0).Item(SetMain.Fields.Primary_Number_Button.ToString) = controllingButton


    End Sub

#End Region

#Region "Column Changed Events"

    ''' <summary>
    ''' Protected relay, so code that handles device property changes elsewhere in the class can
    ''' raise DevicePropertyChanged with the original sender and arguments.
    ''' </summary>
    Protected Sub RaiseDevicePropertyChangedEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        RaiseEvent DevicePropertyChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Detaches the grid-table handlers before ResolveCosCorAssociations writes a paired column,
    ''' and AddCustomGridTableHandlers restores them. Each table is checked for Nothing because the
    ''' record may lack DeviceProperties or ButtonProperties.
    ''' </summary>
    Public Sub RemoveCustomGridTableHandlers()
        If DevicePropertyDataSource IsNot Nothing Then
            RemoveHandler DevicePropertyDataSource.ColumnChanged, AddressOf DevicePropertyTableColumnChanged
        End If
        If ButtonPropertyDataSource IsNot Nothing Then
            RemoveHandler ButtonPropertyDataSource.ColumnChanged, AddressOf ButtonPropertyTableColumnChanged
        End If
    End Sub
    ''' <summary>
    ''' Detaches every record-table handler, for example around ConvertFromStandardDevice, and
    ''' AddRecordTableHandlers restores them. SetMain, DirectoryLine and DirectoryLineProperties are
    ''' used without an existence check and must be present. SwitchHuntGroupMember is assumed to
    ''' exist whenever SwitchHuntGroup does.
    ''' </summary>
    Public Sub RemoveRecordTableHandlers()
        RemoveHandler m_setRecord.Tables("SetMain").ColumnChanged, AddressOf SetMainColumnChanged
        RemoveHandler m_setRecord.Tables("DirectoryLine").ColumnChanged, AddressOf DirectoryLineColumnChanged
        RemoveHandler m_setRecord.Tables("DirectoryLineProperties").ColumnChanged, AddressOf DirectoryLinePropertiesColumnChanged
        If m_setRecord.Tables.Contains("SwitchHuntGroup") Then
            RemoveHandler m_setRecord.Tables("SwitchHuntGroup").ColumnChanged, AddressOf SwitchHuntGroupColumnChanged
            RemoveHandler m_setRecord.Tables("SwitchHuntGroupMember").ColumnChanged, AddressOf SwitchHuntGroupMemberColumnChanged
        End If
        If m_setRecord.Tables.Contains("IntercomGroupMember") Then
            RemoveHandler m_setRecord.Tables("IntercomGroupMember").RowDeleted, AddressOf IntercomMemberDeleted
            RemoveHandler m_setRecord.Tables("IntercomGroupMember").RowChanged, AddressOf IntercomMemberRowChanged
        End If
        If m_setRecord.Tables.Contains(Schema.CallPickUpGroupMember.TblName) Then
            ' The call pickup member table is hooked on ColumnChanged, through the method named
            ' CallPickupMemberRowChanged.
            RemoveHandler m_setRecord.Tables(Schema.CallPickUpGroupMember.TblName).ColumnChanged, AddressOf CallPickupMemberRowChanged
        End If


    End Sub
    ''' <summary>
    ''' Keeps a class-of-service or class-of-restriction GUID column and its paired display column
    ''' in agreement. Both directions are looked up in the dropdown table named for the GUID field.
    ''' Example: setting ClassOfServiceGUID to G finds the dropdown row whose ValueKEY is G and
    ''' writes that row's Class_Of_Service value into TMNCOS. Setting TMNCOS instead finds the row
    ''' by Class_Of_Service and writes its ValueKEY into ClassOfServiceGUID. The value read is cast
    ''' to Guid, so the looked-up column must hold Guid values.
    ''' </summary>
    Protected Sub ResolveCosCorAssociations(ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Writing the paired column raises this path again. The nested call sees the flag set and
        ' returns at once, which stops the ping-pong between the two columns.
        If ChangingParent Then
            Exit Sub
        End If

        ChangingParent = True 'have to do this first because events are chained
        Dim proposedCOSCORGUID As Guid
        If TypeOf e.ProposedValue Is Guid Then
            proposedCOSCORGUID = CType(e.ProposedValue, Guid)
            ' Every early exit resets ChangingParent first; otherwise all later changes would be
            ' ignored.
            If proposedCOSCORGUID = System.Guid.Empty Then
                ChangingParent = False
                Exit Sub 'I added tihs b/c for some reason we always get an event when we set the value of the combo box empty and we don't need to do anything
            End If
        ElseIf TypeOf e.ProposedValue Is DBNull Then
            ChangingParent = False
            Exit Sub 'I added tihs b/c for some reason we always get an event when we set the value of the combo box empty and we don't need to do anything
        End If

        Dim parentColumnName As String = String.Empty 'This is the column that must be updated to match the value of the primary key of the child
        Dim childColumnValue As Guid 'When a primary key value is set from child we want to alter the parent (SCLS) to match the child'
        Dim rows() As DataRow = Nothing
        Dim CSCParentDisplayField As String = String.Empty
        If e.Column.ColumnName = Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString() Then
            ' The proposed GUID is placed inside a Select filter string and compared against
            ' ValueKEY.
            rows = SetRecord.Tables.Item(Displays.DropDownTableName(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString())).Select("ValueKEY" & "='" & proposedCOSCORGUID.ToString() & "'")
            parentColumnName = Schema.DirectoryLineProperties.Fields.TMNCOS.ToString
            CSCParentDisplayField = Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString
        ElseIf e.Column.ColumnName = Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString() Then
            rows = SetRecord.Tables.Item(Displays.DropDownTableName(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString())).Select("ValueKEY" & "='" & proposedCOSCORGUID.ToString() & "'")
            parentColumnName = Schema.DirectoryLineProperties.Fields.TMNCOR.ToString 'This is the column that must be updated to match the value of the primary key of the child
            CSCParentDisplayField = Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString
        ElseIf e.Column.ColumnName = Schema.DirectoryLineProperties.Fields.TMNCOS.ToString Then
            rows = SetRecord.Tables.Item(Displays.DropDownTableName(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString())).Select(Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString & "='" & proposedCOSCORGUID.ToString() & "'")
            parentColumnName = Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString 'This is the column that must be updated to match the value of the primary key of the child
            CSCParentDisplayField = "ValueKEY"
        ElseIf e.Column.ColumnName = Schema.DirectoryLineProperties.Fields.TMNCOR.ToString Then
            rows = SetRecord.Tables.Item(Displays.DropDownTableName(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString())).Select(Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString & "='" & proposedCOSCORGUID.ToString() & "'")
            parentColumnName = Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString 'This is the column that must be updated to match the value of the primary key of the child
            CSCParentDisplayField = "ValueKEY"
        Else
            ChangingParent = False
            Exit Sub
        End If

        ' When no row matches, or the matched value is DBNull, childColumnValue stays Guid.Empty,
        ' and the paired column is then cleared to DBNull rather than left stale.
        If rows IsNot Nothing AndAlso rows.Length > 0 Then
            If rows(0)(CSCParentDisplayField) IsNot System.DBNull.Value Then
                childColumnValue = CType(rows(0)(CSCParentDisplayField), Guid)
            End If

        End If
        If parentColumnName <> String.Empty Then
            ' Handlers come off around the write so the programmatic change is not reported as a
            ' user edit through the grid-table handlers.
            RemoveCustomGridTableHandlers()
            If childColumnValue = Guid.Empty Then
                e.Row.Item(parentColumnName) = DBNull.Value
            Else
                e.Row.Item(parentColumnName) = childColumnValue
            End If
            AddCustomGridTableHandlers()
        End If
        ChangingParent = False
    End Sub
#End Region

#Region "Features"
#Region "Grid Column Properties"
    ''' <summary>
    ''' Stores the scripts DataSet as a serialized byte array in the PendingScripts column of the
    ''' first DeviceProperties row, which must exist. AcceptChanges runs before serializing, so the
    ''' stored data holds no pending row states.
    ''' </summary>
    Public Sub SavePendingScriptsIntoDataSet(ByVal scriptsDS As DataSet)
        ' have to accepting the changes that we added before binding the scripts DataSource'
        scriptsDS.AcceptChanges()

        'First clear the column'
        DevicePropertyDataSource.Rows(0)(SetMain.Fields.PendingScripts.ToString) = Nothing
        Dim s As New Serialize
        Dim bytes As Byte() = s.SerializeBinary(scriptsDS)
        DevicePropertyDataSource.Rows(0)(SetMain.Fields.PendingScripts.ToString) = bytes
    End Sub
#End Region

    ''' <summary>
    ''' Makes the Features column of the grid's first band show several lines in one cell, and makes
    ''' a click select the cell.
    ''' </summary>
    Protected Sub SetFeatureColumnProperties(ByVal grid As UltraGrid)
        Dim featureColumnName As String = ConfiguredSet.CustomFields.Features.ToString
        Dim featuresColumn As UltraGridColumn = grid.DisplayLayout.Bands(0).Columns(featureColumnName) 'This grid has to have multiple rows in one cell

        featuresColumn = grid.DisplayLayout.Bands(0).Columns(featureColumnName)
        featuresColumn.CellMultiLine = DefaultableBoolean.True
        featuresColumn.CellClickAction = CellClickAction.CellSelect

    End Sub
    ''' <summary>
    ''' The device grid is always formatted. The button grid may be Nothing and is then skipped.
    ''' </summary>
    Public Overridable Sub SetFeatureColumnsProperties(ByVal devicePropertiesGrid As UltraGrid, ByVal buttonPropertiesGrid As UltraGrid, ByVal ba As ButtonAppearance)
        SetFeatureColumnProperties(devicePropertiesGrid)

        If buttonPropertiesGrid IsNot Nothing Then
            SetFeatureColumnProperties(buttonPropertiesGrid)
        End If
    End Sub
#End Region

#Region "Column Value Changed"

    ''' <summary>
    ''' This event's purpose is to Propogate Changes to the top of the grid.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SetMainColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        ' The two If chains are checked separately. Each column raises at most one specific event
        ' from each chain, and SetMainChanged is always raised last for every column.
        If e.Column.ColumnName = SetMain.Fields.FKM.ToString Then
            RaiseEvent FkmChanged(sender, e)
        ElseIf e.Column.ColumnName = SetMain.Fields.PortKEY.ToString Then
            RaiseEvent PortChanged(sender, e)
        ElseIf e.Column.ColumnName = SetMain.Fields.SETTemplate.ToString Then
            RaiseEvent SetTemplatedChanged(sender, e)
        End If

        If e.Column.ColumnName = SetMain.Fields.SetType.ToString Then
            RaiseEvent SetTypeChanged(sender, e)
        ElseIf e.Column.ColumnName = SetMain.Fields.SITE.ToString Then
            RaiseEvent SiteChanged(sender, e)
        ElseIf e.Column.ColumnName = SetMain.Fields.SWITCH.ToString Then

            ' Copies the new switch into the first SwitchHuntGroup row before SwitchChanged is
            ' raised, so listeners already see the hunt group on the new switch. That write
            ' reaches SwitchHuntGroupChanged, but SwitchGUID is not one of its forwarded columns,
            ' so it raises no HuntGroupValueChanged.
            If SetRecord.Tables.Contains("SwitchHuntGroup") AndAlso SetRecord.Tables("SwitchHuntGroup").Rows.Count > 0 Then
                SetRecord.Tables("SwitchHuntGroup").Rows(0).Item(Schema.SwitchHuntGroup.Fields.SwitchGUID.ToString) = e.ProposedValue
            End If
            RaiseEvent SwitchChanged(sender, e)
        ElseIf e.Column.ColumnName = SetMain.Fields.SUBSCRIBER.ToString Then
            RaiseEvent SubscriberChanged(sender, e)
        ElseIf e.Column.ColumnName = SetMain.Fields.CUSTOMER.ToString Then
            RaiseEvent OrganizationChanged(sender, e)
        End If
        RaiseEvent SetMainChanged(sender, e)
    End Sub

#End Region

#Region "Override to get different fields name and rewires"
#Region "Switch Specific"

    ''' <summary>
    ''' Renames the headers of the port, class-of-service and class-of-restriction columns on the
    ''' device grid using resource strings. It is Overridable so a derived class can supply other
    ''' captions.
    ''' </summary>
    Public Overridable Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As UltraGrid, ByVal buttonPropsGrid As UltraGrid)
        Dim portColumn As UltraGridColumn = devicePropsGrid.Rows.Band.Columns(SetMain.Fields.PortKEY.ToString)
        portColumn.Header.Caption = My.Resources.Messages.SwitchPortName

        Dim classOfServiceColumn As UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
        classOfServiceColumn.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName

        Dim classOfRestrictionColumn As UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString)
        classOfRestrictionColumn.Header.Caption = My.Resources.Messages.SwitchClassOfRestrictionName

    End Sub
#End Region

#Region "HuntGroupChangedEvents"

    ''' <summary>
    ''' When the SwitchHuntGroup table has no rows yet, the set is converted to a multi-line hunt
    ''' primary. Record handlers are detached during the conversion so its own table edits do not
    ''' re-enter these handlers, and are reattached afterwards.
    ''' </summary>
    Protected Overridable Sub SwitchHuntGroupChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        'Try to handle the Set conversions Here..
        If SetRecord.Tables("SwitchHuntGroup").Rows.Count = 0 Then
            RemoveRecordTableHandlers()
            ConvertFromStandardDevice(Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary)
            AddRecordTableHandlers()
        End If

        ' Only pilot number, fast name, hunt group name, MLHG extension and office hunt group
        ' pilot changes are forwarded. All other columns return silently.
        If e.Column.ColumnName <> Schema.SwitchHuntGroup.Fields.SwitchPilotNumber.ToString AndAlso e.Column.ColumnName <> Schema.SwitchHuntGroup.Fields.SwitchHuntGroupFastName.ToString _
                AndAlso e.Column.ColumnName <> Schema.SwitchHuntGroup.Fields.Hunt_Group_Name.ToString AndAlso e.Column.ColumnName <> Schema.SwitchHuntGroup.Fields.MLHGExtension.ToString _
                AndAlso e.Column.ColumnName <> Schema.SwitchHuntGroup.Fields.OfficeHuntGroupPilot.ToString Then
            Return
        End If

        RaiseEvent HuntGroupValueChanged(sender, e)

    End Sub

    ''' <summary>
    ''' This private wrapper is the one attached to the table event and removed in
    ''' RemoveRecordTableHandlers. It delegates to the Overridable method, so a derived class can
    ''' change behaviour without rewiring handlers.
    ''' </summary>
    Private Sub SwitchHuntGroupColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        SwitchHuntGroupChanged(sender, e)
    End Sub




    ''' <summary>
    ''' On any column change, fills an empty Member in the first member row with the GUID of the
    ''' Line button at the primary key, but only when DirectoryLine has rows. That write raises this
    ''' handler again. The nested call finds Member already set, provided the value written was not
    ''' DBNull, so the recursion stops after one level.
    ''' </summary>
    Protected Overridable Sub SwitchHuntGroupMemberChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)

        If SetRecord.Tables("SwitchHuntGroupMember").Rows.Count > 0 Then
            Dim swg As DataRow = SetRecord.Tables("SwitchHuntGroupMember").Rows(0)
            If swg.Item(Schema.SwitchHuntGroupMember.Fields.Member.ToString) Is DBNull.Value Then
                'This introduces line_id in the table 
                If SetRecord.Tables("DirectoryLine").Rows.Count > 0 Then
                    swg.Item(Schema.SwitchHuntGroupMember.Fields.Member.ToString) = Buttons.FieldValue(Me.SetDevice.PrimaryKey, SetTypeButton.ButtonType.Line, 0, Schema.DirectoryLine.Fields.GUID)
                End If
            End If
        End If

        ' DirectoryHuntGroupChanged is raised only for the DirectoryHuntGroupGUID column, after
        ' the Member fill above.
        If e.Column.ColumnName = Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString Then 'SwitchHuntGroup
            RaiseEvent DirectoryHuntGroupChanged(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' The same wrapper pattern as for the hunt group table, delegating to the Overridable handler.
    ''' </summary>
    Private Sub SwitchHuntGroupMemberColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        SwitchHuntGroupMemberChanged(sender, e)
    End Sub
#End Region

#End Region


#Region "Column Ab Members"


    ''' <summary>
    ''' Hook with an empty base body, so derived classes decide whether anything is transferred.
    ''' </summary>
    Protected Overridable Sub TransferDirLinePropsToCurrentConfiguration()
    End Sub

    ''' <summary>
    ''' Copies extended properties, Caption, MaxLength and DefaultValue from SetRecord's
    ''' tableName.columnName onto column. It then tags the column with its source table and column,
    ''' under the import keys or the SourceTableName/SourceColumnName keys. AllowDBNull is copied
    ''' only when includeRequired is set.
    ''' </summary>
    Protected Sub TransferPropertiesToColumn(ByVal tableName As String, ByVal columnName As String, ByVal column As DataColumn, Optional ByVal includeRequired As Boolean = False, Optional ByVal isImport As Boolean = False)
        'this function was created becasue who ever wrote the feature stuff added things to the extend properties list.  This list ends up in the info call at the control level
        'if you try to add a column to this table it has the values from another table in it's extend properties list. 
        Dim tbCol As DataColumn = SetRecord.Tables(tableName).Columns(columnName)
        For Each columnKey As Object In tbCol.ExtendedProperties.Keys
            ' ExtendedProperties.Add throws on a duplicate key, so column must not already hold
            ' any of the source keys. Calling this twice on the same column therefore fails.
            column.ExtendedProperties.Add(columnKey, SetRecord.Tables(tableName).Columns(columnName).ExtendedProperties(columnKey))
        Next

        column.Caption = tbCol.Caption
        column.MaxLength = tbCol.MaxLength
        column.DefaultValue = tbCol.DefaultValue
        If isImport Then
            column.ExtendedProperties.Add("ImportSourceTable", tableName)
            column.ExtendedProperties.Add("ImportSourceColumn", columnName)
        Else
            column.ExtendedProperties.Add(ConfiguredSet.SourceTableName, tableName)
            column.ExtendedProperties.Add(ConfiguredSet.SourceColumnName, columnName)
        End If

        If includeRequired Then
            column.AllowDBNull = tbCol.AllowDBNull
        End If
    End Sub
#End Region

    ''' <summary>
    ''' When the helper's current row has been detached from its table, a fresh helper is built over
    ''' m_setRecord and pointed at the first row. A current row that is Nothing is returned
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property SetMainHelper() As Unique.CAIRS.Common.Helpers.SetDevice.SetMain
        Get
            If m_setMainHelper.CurrentRow IsNot Nothing Then
                If m_setMainHelper.CurrentRow.RowState = DataRowState.Detached Then
                    m_setMainHelper = New Unique.CAIRS.Common.Helpers.SetDevice.SetMain(m_setRecord)
                    m_setMainHelper.SetCurrentRowToFirstRow()
                End If
            End If
            Return m_setMainHelper
        End Get
    End Property

    Public ReadOnly Property AssignmentGuid() As Guid
        Get
            Return Me.m_assignGuid
        End Get
    End Property

    Public ReadOnly Property ACD() As ConfiguredSet.AutomaticCallDistributionManager
        Get
            Return m_acd
        End Get
    End Property
    Public Property Buttons() As ConfiguredSet.AssignedButtons
        Get
            Return m_numbers
        End Get
        Protected Set(ByVal value As ConfiguredSet.AssignedButtons)
            m_numbers = value
        End Set
    End Property
    Public ReadOnly Property ButtonPropertyDataSource() As System.Data.DataTable
        Get
            Return Me.SetRecord.Tables("ButtonProperties")
        End Get
    End Property
    Public ReadOnly Property CallPickupGroupMember() As ConfiguredSet.CallPickupGroup
        Get
            Return m_cpu
        End Get
    End Property


    ''' <summary>
    ''' Re-entrance guard shared by the nested ColumnChanged calls that ResolveCosCorAssociations
    ''' sets off.
    ''' </summary>
    Private Property ChangingParent() As Boolean
        Get
            Return Me.m_changingParent
        End Get
        Set(ByVal value As Boolean)
            Me.m_changingParent = value
        End Set
    End Property
    Public Overridable ReadOnly Property DeleteAction() As String
        Get
            Return "SetManagement.DELETE"
        End Get
    End Property
    Public Overridable ReadOnly Property DeleteSetScriptTableName(ByVal setType As Schema.SetType.CategoryType) As String
        Get
            Return "SetMain"
        End Get
    End Property

    Public Property PendingScripts() As ScriptParametersNew
        Get
            Return m_pendingScripts
        End Get
        Set(ByVal Value As ScriptParametersNew)
            m_pendingScripts = Value
        End Set
    End Property

    Public ReadOnly Property DevicePropertyDataSource() As System.Data.DataTable
        Get
            Return Me.SetRecord.Tables("DeviceProperties")
        End Get
    End Property

    ''' <summary>
    ''' PendingScripts is refused here with an ArgumentException; all other fields go to the string
    ''' overload. DebuggerHidden keeps the debugger from stepping into these accessors.
    ''' </summary>
    Public Property FieldValue(ByVal fieldName As SetMain.Fields) As Object
        <DebuggerHidden()>
        Get
            If fieldName = SetMain.Fields.PendingScripts Then
                Throw New ArgumentException("The field 'PendingScripts' cannot be accessed through Public Property 'FieldValue'")
            Else
                Return Me.FieldValue(fieldName.ToString)
            End If
        End Get
        <DebuggerHidden()>
        Set(ByVal value As Object)
            Me.FieldValue(fieldName.ToString) = value
        End Set
    End Property

    ''' <summary>
    ''' A deleted row has no Current version, so reading it normally throws. The Original version is
    ''' read instead.
    ''' </summary>
    Private Property FieldValue(ByVal fieldName As String) As Object
        Get
            If SetMainHelper.CurrentRow.RowState = DataRowState.Deleted Then
                Return Me.SetMainHelper.CurrentRow.Item(fieldName.ToString, DataRowVersion.Original)
            Else
                Return Me.SetMainHelper.CurrentRow.Item(fieldName.ToString)
            End If
        End Get
        Set(ByVal value As Object)
            ' Bug 8016 - PgDn,F20 should be validate any editing fields'
            ' Make sure we're not dealing with a read only field'
            Dim column As DataColumn = SetMainHelper.Table.Columns(fieldName)
            ' The column's ReadOnly flag is lifted only for this programmatic write and then put
            ' back, so read-only columns still reject other edits.
            Dim curState As Boolean = column.ReadOnly
            column.ReadOnly = False
            ' Now we can set the value'
            SetMainHelper.CurrentRow.Item(fieldName) = value
            ' And let the read only restriction semantic remain as it was'
            column.ReadOnly = curState
        End Set
    End Property

    ''' <summary>
    ''' True when the record contains a SetDevice table, whether or not that table has rows.
    ''' </summary>
    Public ReadOnly Property HasSet() As Boolean
        Get
            Return Me.SetRecord.Tables.Contains("SetDevice")
        End Get
    End Property

#Region "HuntGroup"


    ''' <summary>
    ''' Returns Nothing rather than throwing when the record has no ImportTable.
    ''' </summary>
    Public ReadOnly Property ImportDataTable() As DataTable
        Get
            If SetRecord.Tables.Contains("ImportTable") Then
                Return SetRecord.Tables("ImportTable")
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Property IntercomGroupMember() As ConfiguredSet.IntercomGroup
        Get
            Return m_intercom
        End Get
        Protected Set(ByVal value As ConfiguredSet.IntercomGroup)
            m_intercom = value
        End Set
    End Property
    Public Property NewMultilineHuntSet() As Boolean
        Get
            Return m_NewMultilineHuntSet
        End Get
        Set(ByVal value As Boolean)
            m_NewMultilineHuntSet = value
        End Set
    End Property
    Public ReadOnly Property MultilineHuntGroup() As ConfiguredSet.SwitchHuntGroup
        Get
            Return m_hunt
        End Get
    End Property
    Public ReadOnly Property MultilineHuntGroupMember() As ConfiguredSet.SwitchHuntGroupMember
        Get
            Return m_huntMem
        End Get
    End Property
#End Region
    Public ReadOnly Property NumberAppearanceManagement() As NumberAppearanceManager
        Get
            If m_callAppearanceManager Is Nothing Then
            End If
            Return m_callAppearanceManager
        End Get

    End Property
    Public ReadOnly Property OfficHuntGroupManagement() As ConfiguredSetOfficeHuntGroupManager
        Get
            Return m_officeHuntGroupManage
        End Get
    End Property

#Region "Private Member Variables"

#End Region
    ''' <summary>
    ''' Resolves the port GUID to its display text through the DropDown_PortKEY table. DBNull or
    ''' Guid.Empty gives an empty string, and so does a GUID with no matching ValueKEY row.
    ''' Otherwise the DataVALUE of the first matching row is returned.
    ''' </summary>
    Public ReadOnly Property PortName() As String
        Get
            Dim portGuid As Guid

            If Not FieldValue(SetMain.Fields.PortKEY) Is Convert.DBNull Then
                portGuid = CType(FieldValue(SetMain.Fields.PortKEY), Guid)
            End If
            If portGuid = Guid.Empty Then
                Return ""
            Else
                Dim rows As DataRow() = m_setRecord.Tables("DropDown_" & SetMain.Fields.PortKEY.ToString).Select("ValueKEY" & "='" & portGuid.ToString & "'")
                If rows.Length > 0 Then
                    Return rows(0)("DataVALUE").ToString
                Else
                    Return String.Empty
                End If
            End If
        End Get

    End Property
    Public ReadOnly Property SetDevice() As ConfiguredSet.Device
        Get
            Return m_device
        End Get
    End Property

    Public ReadOnly Property SetRecord() As DataSet
        Get
            Return m_setRecord
        End Get
    End Property

    Public ReadOnly Property SpecializedSwitchFields() As ConfiguredSet.SpecialSwitchFields
        Get
            Return m_specialSwitch
        End Get
    End Property


    Public ReadOnly Property SpeedDial() As ConfiguredSet.SpeedDialGroup
        Get
            Return m_spd
        End Get
    End Property
    ''' <summary>
    ''' A DBNull or empty SWITCH GUID gives Unknown without touching the cache. Otherwise the cached
    ''' type is returned, or, while the cache is still Unknown, it is fetched from the controller
    ''' action Switch.LIST.GetMySwitchType and cached. A fetch that returns Unknown is therefore
    ''' retried on the next read. Any exception shows an error form and returns Unknown, leaving the
    ''' cache as it was.
    ''' </summary>
    Public Property SwitchType() As Switch.SwitchType
        Get
            Try
                If Me.FieldValue(SetMain.Fields.SWITCH) Is Convert.DBNull OrElse CType(Me.FieldValue(SetMain.Fields.SWITCH), Guid) = System.Guid.Empty Then
                    Return Switch.SwitchType.Unknown
                ElseIf m_switchType = Switch.SwitchType.Unknown Then
                    Dim model As New ModelState("Switch.LIST.GetMySwitchType")
                    model.HashTable.Add("GUID", CType(Me.FieldValue(SetMain.Fields.SWITCH), Guid))
                    WinController.TransferControl(model)
                    m_switchType = CType(model.HashTable.Item("SwitchType"), Switch.SwitchType)
                    Return m_switchType
                Else
                    Return m_switchType
                End If
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
                Return Switch.SwitchType.Unknown
            End Try

        End Get
        Set(ByVal value As Switch.SwitchType)
            ' Writes the cache directly, so later reads return this value without asking the
            ' controller.
            m_switchType = value
        End Set
    End Property

#Region "JTAPI Integration JALREREN-210_SDIT"

#End Region

#Region "Custom Switch Grid"
    ''' <summary>
    ''' The base class returns False for every field name; derived classes may override it per
    ''' field.
    ''' </summary>
    Public Overridable ReadOnly Property UpdateCurrentButtonOnly(fldName As String) As Boolean
        Get
            Return False
        End Get
    End Property
#End Region
End Class
