' Keeps a configured set's editable grids in step with its underlying set record: column-change
' handlers read each edited grid column's source table and source column from the column's
' ExtendedProperties, then write the new value to the matching record row or apply it as a call
' pickup group or ACD membership change. The set's own line is treated as the button whose number
' equals the device primary key, with type 0 and channel 0, and edits to it are mirrored between
' the device grid and the button grid. Each handler ends by re-raising a class event so listeners
' learn of the change. The rest of the file covers set type conversion, the field lists shown in
' the property panes, area code lookups, button row lookup and change detection that marks the
' SetMain row modified.
Option Strict On


Imports Unique.Base.Utilities
Imports Unique.Cairs.Dao
Imports System.IO
Imports Unique.DTO.Table
Imports Unique.DTO.Table.SetTypeFeature
Imports Unique.DTO.Table.SetTypeFeature.SetButtonParamTypeEnum
Imports Unique.DTO.Table.SetTypeSoftKey
Imports Unique.CAIRS.ClientFacade
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox

Partial Public Class ConfiguredSet
    Implements IDisposable

#Region " Properties "

#End Region

#Region "Constants"
#End Region


#Region " Events "

#End Region

#Region " Subs "


#Region " Initialized "
    ''' <summary>
    ''' Initializes the assigned buttons collection
    ''' </summary>
    Protected Overridable Sub InitializeNumbers()
        ' Replaces the assigned-buttons collection with a new one bound to this set, so any
        ' buttons the previous collection held are no longer reachable through m_numbers.
        m_numbers = New AssignedButtons(Me)
    End Sub

    ''' <summary>
    ''' Reinitializes the intercom group collection
    ''' </summary>
    Protected Overridable Sub InitializeIntercomGroups()
        ' Replaces the intercom group collection with a new one bound to this set; the earlier
        ' instance in m_intercom is dropped.
        m_intercom = New IntercomGroup(Me)
    End Sub

#End Region

#Region " Button Related "
    ''' <summary>
    ''' Builds a set button row that was deleted, and adds it to the setButton table
    ''' </summary>
    ''' <param name="btnNumber">The button number of the device</param>
    ''' <param name="btnType">The button type (1= feature, 2=soft key)</param>
    ''' <param name="btnChannel">The channel id as depicted in the deck file number</param>
    ''' <param name="forceNumber">If true, it will force a number buiild.</param>
    ''' <remarks>This is used only if a user clicks undo in the Deck file after one was deleted.</remarks>
    Public Overridable Sub BuildFeatureRow(ByVal btnNumber As Integer,
                                           ByVal btnType As SetTypeButton.ButtonType,
                                           ByVal btnChannel As Integer,
                                           Optional ByVal tableToUpdate As DataTable = Nothing,
                                           Optional ByVal forceNumber As Boolean = False)

    End Sub

    ''' <summary>
    ''' Initializes the Access table format.
    ''' </summary>
    Protected Overridable Function BuildSwitchPropertiesTable() As DataTable

    End Function


#Region " Events "
    ''' <summary>
    ''' Raises an event when Device Properties are changed
    ''' </summary>
    Protected Overridable Sub ButtonPropertyTableColumnChanged(ByVal sender As Object,
                                                              ByVal e As DataColumnChangeEventArgs)
        ' These two columns return before the ExtendedProperties lookup below, so they never reach
        ' routing or raise ButtonPropertyChanged.
        If e.Column.ColumnName = CustomFields.Features.ToString Then Exit Sub
        If e.Column.ColumnName = CustomFields.ConfSetButtonType.ToString Then Exit Sub

        ' Every other column must carry both the source table and source column extended
        ' properties; a missing entry makes ToString fail on Nothing. The source table name
        ' (sceneatio) selects the branch below.
        Dim sceneatio As String = e.Column.ExtendedProperties.Item(ConfiguredSet.SourceTableName).ToString
        Dim sourceColumnName As String = e.Column.ExtendedProperties.Item(ConfiguredSet.SourceColumnName).ToString

        Dim driveChangedRow As DataRow = e.Row
        ' BtnNum and BtnChannel go through CInt, which throws on DBNull, while BtnType goes
        ' through TryInteger with 0 as the fallback.
        Dim bntNumber As Integer = CInt(driveChangedRow(Schema.SetButton.Fields.BtnNum.ToString))
        Dim btnType As SetTypeButton.ButtonType = CType(ConvHelper.TryInteger(driveChangedRow(Schema.SetButton.Fields.BtnType.ToString), 0), SetTypeButton.ButtonType)
        Dim btnChannel As Integer = CInt(driveChangedRow(Schema.SetButton.Fields.BtnChannel.ToString))


        ' The set's own line is stored as a button row whose number is the device primary key, so
        ' comparing bntNumber with deviceID picks out that primary row.
        Dim deviceID As Integer = SetDevice.PrimaryKey

        Dim ListRow As DataRow = Nothing
        ' The two directory line branches only choose a target row, which is written after the If
        ' block; the call pickup and ACD branches apply the change themselves and leave ListRow as
        ' Nothing.
        If sceneatio = "DirectoryLineProperties" Then
            ListRow = Buttons.GetNumberPropertiesRow(bntNumber, btnType, btnChannel)
        ElseIf sceneatio = Schema.CallPickUpGroupMember.TblName Then
            Dim cpuRow As DataRow = CallPickupGroupMember.GetCpuRow(bntNumber, btnType)
            ' Membership is decided from the existing row and the proposed GUID: no row plus a
            ' real GUID adds, a row plus DBNull or Guid.Empty removes, a row plus a different GUID
            ' removes then re-adds, and the same GUID does nothing and raises no event. Any
            ' proposed value other than DBNull or a Guid fails the DirectCast.
            If cpuRow Is Nothing Then
                'Adding
                If e.ProposedValue Is DBNull.Value OrElse DirectCast(e.ProposedValue, Guid) = Guid.Empty Then
                    'Nothing
                Else
                    CallPickupGroupMember.Add(DirectCast(e.ProposedValue, Guid), bntNumber, btnType)
                    RaiseEvent CallPickupGroupChanged(sender, e)
                End If
            Else
                'Deleting or Changing
                If e.ProposedValue Is DBNull.Value OrElse DirectCast(e.ProposedValue, Guid) = Guid.Empty Then
                    'Deleting
                    CallPickupGroupMember.Remove(bntNumber, btnType)
                    RaiseEvent CallPickupGroupChanged(sender, e)
                Else
                    'Changing
                    Dim existingGroup As Guid = GuidHelper.ObjectToGuid(cpuRow(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString))
                    ' Example: a row holding group A and a proposed group B gives Remove then
                    ' Add(B) and one event; a proposed group A skips both calls.
                    If existingGroup <> DirectCast(e.ProposedValue, Guid) Then
                        CallPickupGroupMember.Remove(bntNumber, btnType)
                        CallPickupGroupMember.Add(DirectCast(e.ProposedValue, Guid), bntNumber, btnType)
                        RaiseEvent CallPickupGroupChanged(sender, e)
                    End If
                End If
            End If
        ElseIf sceneatio = "DirectoryLine" Then
            ' The DirectoryLine row for this exact button number, type and channel; if none is
            ' found nothing is written.
            ListRow = Buttons.GetNumberRow(bntNumber, btnType, btnChannel)
        ElseIf sceneatio = "AutomaticCallDistributionMember" Then
            ' The raw proposed value, DBNull included, is passed on, and AcdChanged is raised on
            ' every edit of this column whether or not the membership changed.
            ACD.UpdateAcd(bntNumber, btnType, e.ProposedValue)
            RaiseEvent AcdChanged(sender, e)
        End If

        ' The string comparison skips writing a value that already matches, so the target row is
        ' not marked modified and raises no further column change for a no-op edit.
        If ListRow IsNot Nothing Then
            'Set the Destination field
            If Convert.ToString(ListRow(sourceColumnName)) <> Convert.ToString(e.ProposedValue) Then
                ListRow(sourceColumnName) = e.ProposedValue
            End If
        End If

        'Update Notification
        If DevicePropertyDataSource.Columns.Contains(sourceColumnName) AndAlso bntNumber = deviceID AndAlso btnType = 0 AndAlso btnChannel = 0 Then
            'Remove handler so we don't mark the device property field as being modified as well
            RemoveCustomGridTableHandlers()
            ' This runs only for the primary row (number equal to the device key, type 0, channel
            ' 0) and only when the device grid has a column named after the source column; the
            ' handlers must be re-added after the write or later device grid edits are no longer
            ' tracked.
            DevicePropertyDataSource.Rows(0)(sourceColumnName) = e.ProposedValue
            AddCustomGridTableHandlers()
        End If

        ' Raised for every column that got past the early exits, including one whose source table
        ' matched no branch.
        RaiseEvent ButtonPropertyChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Forwards a call pickup member column change as CallPickupGroupChanged with the original
    ''' sender and arguments.
    ''' </summary>
    Private Sub CallPickupMemberRowChanged(ByVal sender As Object,
                                           ByVal e As DataColumnChangeEventArgs)
        RaiseEvent CallPickupGroupChanged(sender, e)
    End Sub

#End Region


#End Region

#Region " Conversion "
    ''' <summary>
    ''' PerformConversion runs first; only after it are the buttons pruned and the billing account
    ''' cleared.
    ''' </summary>
    Public Overridable Sub ConvertToAnalog()
        'We want to prompt the user for certain fields... just incase a digital set is being converted
        PerformConversion()

        'Remove all butotns, features and lines not supported by an ALBS32c set, at this point.

        Dim deviceID As Integer = SetDevice.PrimaryKey
        Dim confBtn As DataRow = Nothing
        ' Deleted rows are skipped here and in the loops below because reading fields of a deleted
        ' DataRow throws. confBtn ends up as the last live row with button number 1 and type 0.
        For Each btnRow As DataRow In ButtonPropertyDataSource.Rows
            If btnRow.RowState = DataRowState.Deleted Then Continue For
            Dim btnNum As Integer = CInt(btnRow(Schema.SetButton.Fields.BtnNum.ToString))
            Dim btnType As SetTypeButton.ButtonType = CType(btnRow(Schema.SetButton.Fields.BtnType.ToString), SetTypeButton.ButtonType)
            If btnNum = 1 AndAlso btnType = 0 Then
                'We have a conference button.
                confBtn = btnRow
            End If
        Next
        ' The pruning loop keeps channel 0 buttons numbered at or below this value and removes
        ' everything else.
        Dim confBtnNum As Integer = Me.GetLowestConfSetBtn

        ' Walks the table from the end so rows removed during the loop do not shift the indexes
        ' still to be visited.
        For deleteCount As Integer = SetRecord.Tables("SetButton").Rows.Count - 1 To 0 Step -1
            If SetRecord.Tables("SetButton").Rows(deleteCount).RowState = DataRowState.Deleted Then Continue For
            Dim btnNum As Integer = CInt(SetRecord.Tables("SetButton").Rows(deleteCount)(Schema.SetButton.Fields.BtnNum.ToString))
            Dim btnType As SetTypeButton.ButtonType = CType((SetRecord.Tables("SetButton").Rows(deleteCount)(Schema.SetButton.Fields.BtnType.ToString)), SetTypeButton.ButtonType)
            Dim btnChannel As Integer = CInt(SetRecord.Tables("SetButton").Rows(deleteCount)(Schema.SetButton.Fields.BtnChannel.ToString))
            ' Example: with confBtnNum 3, button 5 on channel 0 and button 2 on channel 1 are
            ' removed, while button 2 on channel 0 stays.
            If btnNum > confBtnNum OrElse btnChannel <> 0 Then
                ' The kind of button decides which collection removes it: number buttons first,
                ' then intercom group keys, and anything else as a feature button, which is
                ' removed by number and type only.
                If Buttons.IsNumberButton(btnNum, btnType, btnChannel) Then
                    Buttons.RemoveNumber(btnNum, btnType, btnChannel)
                ElseIf (Me.IntercomGroupMember.IsIntercomGroupKey(btnNum, btnType)) Then
                    Me.IntercomGroupMember.Remove(btnNum, btnType)
                Else
                    Buttons.RemoveFeatureButton(btnNum, btnType)
                End If
            End If
        Next
        ' The field is written only when it holds a value, so a set that already has no billing
        ' account is not marked changed.
        If Me.FieldValue(Schema.SetMain.Fields.BillingAccount_FK) IsNot DBNull.Value Then
            Me.FieldValue(Schema.SetMain.Fields.BillingAccount_FK) = DBNull.Value
        End If
    End Sub


    ''' <summary>
    ''' The digital, IP and ISDN conversions only run PerformConversion; the oldSetType argument is
    ''' not read here.
    ''' </summary>
    Public Overridable Sub ConvertToDigital(ByVal oldSetType As Schema.SetType.CategoryType)
        PerformConversion()
    End Sub

    Public Overridable Sub ConvertToIP()
        PerformConversion()

    End Sub
    Public Overridable Sub ConvertToISDN()
        PerformConversion()
    End Sub
#End Region

#Region " Property Changed Handlers "
    ''' <summary>
    ''' Raises an event when SetProperties are changed
    ''' </summary>
    Protected Overridable Sub DevicePropertyTableColumnChanged(ByVal sender As Object,
                                                                 ByVal e As DataColumnChangeEventArgs)
        ' Same early exits and extended property requirements as the button grid handler, with the
        ' source table name deciding where the value goes.
        If e.Column.ColumnName = CustomFields.Features.ToString Then Exit Sub
        If e.Column.ColumnName = CustomFields.ConfSetButtonType.ToString Then Exit Sub

        Dim sceneatio As String = e.Column.ExtendedProperties.Item(ConfiguredSet.SourceTableName).ToString
        Dim sourceColumnName As String = e.Column.ExtendedProperties.Item(ConfiguredSet.SourceColumnName).ToString

        Dim deviceID As Integer = SetDevice.PrimaryKey

        Dim devicePropertyRow As DataRow = Nothing

        ' SetMain edits go to the set record's first SetMain row; the directory line branches
        ' address the set's primary line through the device key, type 0 and channel 0.
        If sceneatio = "SetMain" Then
            devicePropertyRow = SetRecord.Tables(sceneatio).Rows(0)
        ElseIf sceneatio = "DirectoryLineProperties" Then
            devicePropertyRow = Buttons.GetNumberPropertiesRow(deviceID, CType(0, SetTypeButton.ButtonType), 0)
        ElseIf sceneatio = Schema.CallPickUpGroupMember.TblName Then
            'Adding or Deleting or Changing
            Dim cpuRow As DataRow = CallPickupGroupMember.GetCpuRow(deviceID, CType(0, SetTypeButton.ButtonType))
            ' Same add, remove and change rules as the button handler, applied to the primary line
            ' key.
            If cpuRow Is Nothing Then
                'Adding
                If e.ProposedValue Is DBNull.Value OrElse DirectCast(e.ProposedValue, Guid) = Guid.Empty Then
                    'Nothing
                Else
                    CallPickupGroupMember.Add(DirectCast(e.ProposedValue, Guid), deviceID, CType(0, SetTypeButton.ButtonType))
                    RaiseEvent CallPickupGroupChanged(sender, e)
                End If
            Else
                'Deleting or Changing
                If e.ProposedValue Is DBNull.Value OrElse DirectCast(e.ProposedValue, Guid) = Guid.Empty Then
                    'Deleting
                    CallPickupGroupMember.Remove(deviceID, CType(0, SetTypeButton.ButtonType))
                    ' After removal the proposed value is replaced with the member collection's
                    ' m_CPUDelete value, so both the column and CallPickupGroupChanged listeners
                    ' receive that value instead of DBNull or Guid.Empty.
                    e.ProposedValue = Me.CallPickupGroupMember.m_CPUDelete
                    RaiseEvent CallPickupGroupChanged(sender, e)
                Else
                    'Changing
                    If DirectCast(cpuRow(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString), Guid) <> DirectCast(e.ProposedValue, Guid) Then
                        ' A differing GUID is handled as Remove then Add; an equal GUID changes
                        ' nothing and raises no event.
                        CallPickupGroupMember.Remove(deviceID, CType(0, SetTypeButton.ButtonType))
                        CallPickupGroupMember.Add(DirectCast(e.ProposedValue, Guid), deviceID, CType(0, SetTypeButton.ButtonType))
                        RaiseEvent CallPickupGroupChanged(sender, e)
                    End If
                End If
            End If
        ElseIf sceneatio = "DirectoryLine" Then
            ' The DirectoryLine row of the primary line; when absent the write below is skipped.
            devicePropertyRow = Buttons.GetNumberRow(deviceID, CType(0, SetTypeButton.ButtonType), 0)
        ElseIf sceneatio = "AutomaticCallDistributionMember" Then
            ' Raises AcdChanged on every edit of this column, with the unchanged proposed value
            ' passed to UpdateAcd.
            ACD.UpdateAcd(SetDevice.PrimaryKey, CType(0, SetTypeButton.ButtonType), e.ProposedValue)
            RaiseEvent AcdChanged(sender, e)
        End If

        'Now set the source column name of the designated row equal to the new value
        If devicePropertyRow IsNot Nothing Then
            ' Writing only when the string forms differ leaves the target row unmodified when the
            ' grid value already matches.
            If Convert.ToString(devicePropertyRow(sourceColumnName)) <> Convert.ToString(e.ProposedValue) Then
                devicePropertyRow(sourceColumnName) = e.ProposedValue
            End If
        End If
        'Update Notification
        RaiseDevicePropertyChangedEvent(sender, e)
        'now update the changes in the Button Property Table
        If ButtonPropertyDataSource.Columns.Contains(e.Column.ColumnName) Then
            'we want to look for the first row with a DirectoryNumber value
            Dim firstRow As DataRow = Nothing

            ' Mirrors the edit into the button grid when it has a column with the same grid column
            ' name; the target is the first live row keyed by device primary key, type 0 and
            ' channel 0.
            For Each dr As DataRow In ButtonPropertyDataSource.Rows
                If dr.RowState <> DataRowState.Deleted Then
                    Dim dr_buttonNumber As Integer = CInt(dr(Schema.SetButton.Fields.BtnNum.ToString))
                    Dim dr_buttonType As SetTypeButton.ButtonType = CType(dr(Schema.SetButton.Fields.BtnType.ToString), SetTypeButton.ButtonType)
                    Dim dr_buttonChannel As Integer = CInt(dr(Schema.SetButton.Fields.BtnChannel.ToString))

                    If dr_buttonNumber = Me.SetDevice.PrimaryKey AndAlso dr_buttonType = CType(0, SetTypeButton.ButtonType) AndAlso dr_buttonChannel = 0 Then
                        firstRow = dr
                        Exit For
                    End If
                End If
            Next

            If firstRow IsNot Nothing Then
                ' The string comparison stops a repeat write when the button grid already shows
                ' the value, so that row is not marked modified for nothing.
                If Convert.ToString(firstRow(e.Column.ColumnName)) <> Convert.ToString(e.ProposedValue) Then
                    firstRow(e.Column.ColumnName) = e.ProposedValue
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub DirectoryLineColumnChanged(ByVal sender As Object,
                                                        ByVal e As DataColumnChangeEventArgs)
        ' Only a real number plan GUID raises NumberPlanChanged; clearing the field to DBNull or
        ' Guid.Empty raises no event. A value of any other type fails the CType.
        If e.Column.ColumnName = Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString Then
            If e.ProposedValue Is DBNull.Value OrElse CType(e.ProposedValue, Guid) = Guid.Empty Then Exit Sub
            RaiseEvent NumberPlanChanged(sender, e)
        Else
            ' Every other DirectoryLine column change is reported as DirectoryLineChanged.
            RaiseEvent DirectoryLineChanged(sender, e)
        End If
    End Sub

    Private Sub DirectoryLinePropertiesColumnChanged(ByVal sender As Object,
                                                ByVal e As DataColumnChangeEventArgs)
        ' Changes to the key and foreign key columns are not reported; any other column raises
        ' DirectoryLinePropertiesChanged.
        Select Case e.Column.ColumnName
            Case Schema.DirectoryLineProperties.Fields.GUID.ToString,
                 Schema.DirectoryLineProperties.Fields.DirectoryLine_FK.ToString,
                 Schema.DirectoryLineProperties.Fields.SetMain_FK.ToString
                Exit Sub
        End Select
        RaiseEvent DirectoryLinePropertiesChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Forwards an intercom member row change unchanged as IntercomGroupRowChanged.
    ''' </summary>
    Private Sub IntercomMemberRowChanged(ByVal sender As Object,
                                         ByVal e As DataRowChangeEventArgs)
        RaiseEvent IntercomGroupRowChanged(sender, e)
    End Sub
#End Region

#End Region

#Region " Functions "


#Region " Property Build "
    Public Function GetAreaCode(ByVal numberDs As DataSet, ByVal numberGuid As Guid) As String
        ' Finds the number's row by GUID through a DataTable.Select filter built from the GUID
        ' text; no match returns an empty string without checking the plan tables.
        Dim drs As DataRow() = numberDs.Tables("DirectoryNumberBySwitchAndSite").Select(Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID.ToString & "='" & numberGuid.ToString & "'")
        If drs.Length > 0 Then
            Dim numberPlanFk As Guid = CType(drs(0)(Schema.View.DirectoryNumberBySwitchAndSite.Fields.NumberPlanGUID.ToString), Guid)

            Dim sNumberPlanBySwitchAndSiteTable As String
            ' NumberPlanMain is preferred when both tables are present; with neither present the
            ' call throws, but only after the number itself was found.
            If numberDs.Tables.Contains("NumberPlanMain") Then
                sNumberPlanBySwitchAndSiteTable = "NumberPlanMain"
            ElseIf numberDs.Tables.Contains("NumberPlanBySiteAndSwitch") Then
                sNumberPlanBySwitchAndSiteTable = "NumberPlanBySiteAndSwitch"
            Else
                Throw New ArgumentOutOfRangeException("numberDs", "Unable able to locate the number plan table")
            End If

            ' Returns the area code of the first plan row whose GUID equals the number's plan
            ' GUID, as text.
            For Each NumberPlanRow As DataRow In numberDs.Tables(sNumberPlanBySwitchAndSiteTable).Rows
                If numberPlanFk = CType(NumberPlanRow(Schema.NumberPlanMain.Fields.GUID.ToString), Guid) Then
                    Return NumberPlanRow(Schema.NumberPlanMain.Fields.Area_Code.ToString).ToString
                End If
            Next
            ' The number exists but no plan row matched its plan GUID.
            Return String.Empty
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' The Appropriate Number Plan for this number
    ''' </summary>
    ''' <param name="numberPlanGuid"></param>
    ''' <returns></returns>
    Public Function GetAreaCodeByNumberPlan(ByVal numberPlanGuid As Guid) As String
        ' Stays empty when the lookup returns Nothing or DBNull and when it fails.
        Dim ret As String = ""
        Try
            ' The request goes out as a ModelState carrying the action name and the GUID;
            ' TransferControl runs it and the result is read back from the same HashTable under
            ' ReturnValue.
            Dim ms As New ModelState("NumberPlan.LIST.GetAreaCode")
            ms.HashTable("GUID") = numberPlanGuid
            WinController.TransferControl(ms)
            Dim r As Object = ms.HashTable("ReturnValue")
            If r Is DBNull.Value OrElse r Is Nothing Then
                ret = ""
            Else
                ret = r.ToString
            End If
        Catch ex As Exception
            ' Failures are shown to the user in an error form wrapping the original exception and
            ' are not rethrown, so callers get an empty string and cannot tell a failure from a
            ' missing area code.
            Dim newEx As New Exception("Unable to locate the Area Code for this number", ex)
            DisplayMessage.ShowErrorForm(Nothing, newEx, ExceptionMessageBoxSymbol.Error, "")
        End Try

        Return ret
    End Function


    ''' <summary>
    ''' Column names the button properties pane shows, mixing DirectoryLine and
    ''' DirectoryLineProperties fields with the literal Appearance_Type; overriding lets a set type
    ''' change the list.
    ''' </summary>
    Public Overridable Function GetButtonPropertiesPaneViewableFields() As List(Of String)
        Dim stringList As New List(Of String)
        stringList.Add(Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString)
        stringList.Add("Appearance_Type")
        stringList.Add(Schema.DirectoryLine.Fields.EmployeeName.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.AlternateName.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.Description.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.AddlInfo.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.DirectoryLine_Type.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.DirectoryLine_Box.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.DeviceName.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.SetPort.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.SetPort_Ip.ToString)
        stringList.Add(Schema.DirectoryLineProperties.Fields.Extension.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.Extension_Suffix.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.TelephoneNumber_Prefix.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.BriStation.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.ISDN_SPID1.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.ISDN_OutgoingSpid1Ldn.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.ISDN_IncomingSpid1Ldn.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.ISDN_Spid2.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.ISDN_OutgoingSpid2Ldn.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.ISDN_IncomingSpid2Ldn.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.ISDN_Tei.ToString)

        Return stringList
    End Function

    ''' <summary>
    ''' Column names the device properties pane shows, drawn from SetMain plus selected
    ''' DirectoryLine, DirectoryLineProperties and BillingAccount fields; overriding lets a set type
    ''' change the list.
    ''' </summary>
    Public Overridable Function GetDevicePropertiesPaneViewableFields() As List(Of String)
        Dim stringList As New List(Of String)
        stringList.Add(Schema.SetMain.Fields.Account.ToString)
        stringList.Add(Schema.SetMain.Fields.SetSerial.ToString)
        stringList.Add(Schema.SetMain.Fields.DeviceName.ToString)
        stringList.Add(Schema.SetMain.Fields.SetID.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString)
        stringList.Add(Schema.SetMain.Fields.EmployeeName.ToString)
        stringList.Add(Schema.SetMain.Fields.SetHostName.ToString)
        stringList.Add(Schema.SetMain.Fields.SetBox.ToString)
        stringList.Add(Schema.SetMain.Fields.SetPort.ToString)
        stringList.Add(Schema.SetMain.Fields.SetPort_Ip.ToString)

        stringList.Add(Schema.SetMain.Fields.DirectoryNumberMain_PK.ToString)
        stringList.Add(Schema.SetMain.Fields.SetType.ToString)
        stringList.Add(Schema.SetMain.Fields.SetModel.ToString)
        stringList.Add(Schema.SetMain.Fields.InstallerCode.ToString)
        stringList.Add(Schema.SetMain.Fields.NAT.ToString)
        stringList.Add(Schema.SetMain.Fields.NatExtension.ToString)
        stringList.Add(Schema.SetMain.Fields.NATExtensionDefault.ToString)
        stringList.Add(Schema.SetMain.Fields.LAN_IPAddress.ToString)

        stringList.Add(Schema.SetMain.Fields.SubnetMask.ToString)
        stringList.Add(Schema.SetMain.Fields.DefaultGateway.ToString)
        stringList.Add(Schema.SetMain.Fields.DNSserver.ToString)
        stringList.Add(Schema.SetMain.Fields.NetworkSettingsTCP_Port.ToString)
        stringList.Add(Schema.SetMain.Fields.NetworkSettingsUDP_Port.ToString)
        stringList.Add(Schema.SetMain.Fields.TFTPserver.ToString)
        stringList.Add(Schema.SetMain.Fields.TFTP2.ToString)
        stringList.Add(Schema.SetMain.Fields.TFTP3.ToString)
        stringList.Add(Schema.SetMain.Fields.ProvisioningServer.ToString)
        stringList.Add(Schema.SetMain.Fields.ProvisioningURL.ToString)


        stringList.Add(Schema.BillingAccount.Fields.Account_Number.ToString)

        stringList.Add(Schema.SetMain.Fields.IPPhoneFeature_Services.ToString)
        stringList.Add(Schema.SetMain.Fields.URL.ToString)
        stringList.Add(Schema.DirectoryLine.Fields.CallCenterReasonCode.ToString)

        stringList.Add(Schema.DirectoryLine.Fields.Active_Or_Suspended.ToString)
        stringList.Add(Schema.DirectoryLineProperties.Fields.CallPickupGroupMember_ActivatedLibrary.ToString)


        Return stringList
    End Function


    ''' <summary>
    ''' Returns the same lookup action whatever the button number; the parameter lets an override
    ''' pick a list per button.
    ''' </summary>
    Public Overridable Function GetNumberListAction(ByVal btnNumber As Integer) As String
        Return "DirectoryNumberLookup.LIST.All"
    End Function

    ''' <summary>
    ''' Unpacks the appearance into number, type and channel and uses the exact-match lookup, so a
    ''' missing row gives Nothing.
    ''' </summary>
    Public Overridable Function GetSetButton(ByVal ba As ButtonAppearance) As DataRow
        Return GetSetButton(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
    End Function

    ''' <summary>
    ''' The button row on channel 0, looked up without creating one (CheckButtonExists.DoNotCreate):
    ''' Nothing when the set has no such button.
    ''' </summary>
    Public Overridable Function GetSetButton(ByVal btnNumber As Integer,
                                             ByVal btnType As SetTypeButton.ButtonType,
                                             ByVal check As CheckButtonExists) As DataRow
        ' Delegates to the channel overload with channel 0.
        Return GetSetButton(btnNumber, btnType, 0)
    End Function

    Public Overridable Function GetSetButton(ByVal btnNumber As Integer,
                                             ByVal btnType As SetTypeButton.ButtonType,
                                             ByVal btnChannel As Integer) As DataRow

        ' Linear scan of the live SetButton rows; with duplicate keys the first in table order is
        ' returned, and Nothing when no row matches all three values.
        For Each dr As DataRow In SetRecord.Tables("SetButton").Rows
            If dr.RowState = DataRowState.Deleted Then Continue For

            Dim dr_buttonNumber As Integer = CInt(dr(Schema.SetButton.Fields.BtnNum.ToString))
            Dim dr_buttonType As SetTypeButton.ButtonType = CType(dr(Schema.SetButton.Fields.BtnType.ToString), SetTypeButton.ButtonType)
            Dim dr_buttonChannel As Integer = CInt(dr(Schema.SetButton.Fields.BtnChannel.ToString))

            If dr_buttonNumber = btnNumber AndAlso dr_buttonType = btnType AndAlso dr_buttonChannel = btnChannel Then Return dr
        Next

        Return Nothing
    End Function
#End Region


#Region " Validation "
    ''' <summary>
    ''' Reports pending edits in either grid, plus deleted pending scripts when UseWopr is set, and
    ''' marks SetMain for saving when there are any.
    ''' </summary>
    Public Overridable Function HasChanges() As Boolean

        Dim sceneatio As Boolean = False

        ' Any Added, Modified or Deleted row counts; each loop runs to its end, which does not
        ' change the result.
        For Each dr As DataRow In DevicePropertyDataSource.Rows
            If dr.RowState <> DataRowState.Unchanged Then
                sceneatio = True
            End If
        Next

        For Each dr As DataRow In ButtonPropertyDataSource.Rows
            If dr.RowState <> DataRowState.Unchanged Then
                sceneatio = True
            End If
        Next

        ' Deleted rows in the pending SwitchScriptMain table count as changes only when UseWopr is
        ' on; every object on the path is checked for Nothing first.
        If UseWopr Then

            If PendingScripts IsNot Nothing Then
                If PendingScripts.ScriptsAndParams IsNot Nothing Then
                    If PendingScripts.ScriptsAndParams.Tables.Contains("SwitchScriptMain") Then
                        For Each dr As DataRow In PendingScripts.ScriptsAndParams.Tables("SwitchScriptMain").Rows
                            If dr.RowState = DataRowState.Deleted Then
                                sceneatio = True
                            End If
                        Next
                    End If
                End If
            End If

        End If

        ' Forces the SetMain row to Modified so a save includes it even when only grid rows
        ' changed.
        If sceneatio Then
            If SetRecord.Tables("SetMain").Rows.Count > 0 Then
                If SetRecord.Tables("SetMain").Rows(0).RowState = DataRowState.Unchanged Then
                    ' SetModified is valid only on an Unchanged row, which is why the state is
                    ' checked first; an Added or already Modified row is left as is.
                    SetRecord.Tables("SetMain").Rows(0).SetModified()
                End If
            End If
        End If

        Return sceneatio
    End Function

#End Region

#End Region

End Class


#Region "Inner Classes"

#End Region
