' Shows one switch-side sync record next to its matching Cairs record as a modal dialog, then
' deletes or imports on the user's choice. The constructor calls InitForm, which fetches both
' records in one DataSet through WinController.TransferControl and finds the table that holds each
' side. For Set Devices it may ask the user to accept another match, and it sets the grids, labels
' and button caption. cmdImport_Click branches on m_SyncTableName and on that caption text to send
' a delete request, send a hunt group request, or open Frm_SwitchSyncImport_NeedData.
' m_MajorChange and m_modRecord are set in InitForm and passed on to that form, and closing the
' form disposes the DataSet and every child control.
Imports Unique.CAIRS.UI

Public Class Frm_SwitchSyncImport
    ''' <summary>
    ''' Holds the DataSet returned by the display request. InitForm reaches its tables by position,
    ''' cmdImport_Click reaches them by name, and both may add or replace tables in it. It is
    ''' disposed and set to Nothing when the form closes.
    ''' </summary>
    Dim m_dsSwitchAndCAIRSData As New DataSet
    ''' <summary>
    ''' Set once in InitForm from the constructor argument and compared against schema table names
    ''' to choose the branch in both InitForm and cmdImport_Click.
    ''' </summary>
    Dim m_SyncTableName As String
    ''' <summary>
    ''' Sent as "SwitchGUID" with the display request and with each match lookup in InitForm.
    ''' </summary>
    Dim m_SwitchGUID As System.Guid
    ''' <summary>
    ''' Set True only in InitForm, when the analog/digital flags of the two set records differ, at
    ''' the same point the Import button is disabled.
    ''' </summary>
    Dim m_DeleteSet As Boolean
    ''' <summary>
    ''' Stays Nothing unless the Set Device comparison in InitForm finds a difference. It then
    ''' becomes "NUMBERS" when the positions differ, or "PORTS|" plus the trimmed extension when the
    ''' extensions differ, which overwrites the first value. Example: positions "12" and "13" give
    ''' "NUMBERS". If the extensions are also "5001" and "5002", the value ends as "PORTS|5001".
    ''' </summary>
    Dim m_MajorChange As String

    'IR 63802 Changes
    Dim m_modRecord As Boolean

    'Form Size should be 788,530
    Public Sub New(ByVal SyncTableName As String, ByVal SelctedGUID As Guid, ByVal switchGUID As Guid)
        ' Building this form also shows it. InitForm runs first, and ShowDialog is called only if
        ' InitForm returns True, so the caller stays blocked until the dialog closes.
        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            If InitForm(SyncTableName, SelctedGUID, switchGUID) Then
                ' Skipped when InitForm returns False, which happens only after the user picks
                ' Cancel on a match prompt.
                Me.ShowDialog()
            End If

        Catch ex As Exception
            ' Any exception from InitForm lands here, including a failed display request and the
            ' case where neither record exists. Only the message is shown, and the dialog never
            ' opens.
            DisplayMessage.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only on a Cancel answer and True on every other normal path, including an
    ''' unsupported sync table. Failures are thrown to the constructor. The two indexes point into
    ''' m_dsSwitchAndCAIRSData: the selected index is the switch-side table and the matching index
    ''' is the Cairs-side table. A value of -1 means that side has no usable record, so its grid
    ''' stays empty and its label says it does not exist.
    ''' </summary>
    Private Function InitForm(ByVal SyncTableName As String, ByVal SelctedGUID As Guid, ByVal switchGUID As Guid) As Boolean
        ' Both indexes start at 0. If the search loop finds no table with the expected name, index
        ' 0 is used, meaning the first table in the DataSet.
        Dim FoundSelectedRecordIndex As Integer
        Dim FoundMatchingRecordIndex As Integer
        Dim IDX As Integer

        Dim ModState As Unique.Utilities.ModelState

        m_SyncTableName = SyncTableName
        m_SwitchGUID = switchGUID

        'Get BS2000 table names and column names
        Dim bs2Table As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice
        ' These schema objects are created only to supply table names, view names and field names
        ' for the lookups below. No data is read through them.
        Dim SyncListView As New Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList

        Dim bs2PortTable As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_Port
        Dim portTable As New Unique.CAIRS.Common.Schema.PortDetail

        Dim bs2KeyFeatureTable As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_KeyFeature
        Dim KeyFeatureListView As New Unique.CAIRS.Common.Schema.View.SwitchSyncKeyFeatureList

        Dim bs2HuntGroupTable As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_HuntGroup
        Dim HuntListView As New Unique.CAIRS.Common.Schema.View.SwitchSyncHuntGroupList

        Dim machineCodeTable As New Unique.CAIRS.Common.Schema.SwitchSync_CS2100_Port

        'Get Switch and Cairs Table Data for Selected Row
        ModState = New Unique.Utilities.ModelState("SwitchSync.SELECT.DISPLAYCAIRSANDSWITCHSYNC")
        ' The request carries the sync table name, the GUID of the selected row and the switch
        ' GUID. The reply comes back in the same ModelState, as either Exception or a DataSet
        ' under "DataSet".
        ModState.HashTable.Item("SyncTableName") = m_SyncTableName
        ModState.HashTable.Item("GUID") = SelctedGUID
        ModState.HashTable.Item("SwitchGUID") = m_SwitchGUID

        WinController.TransferControl(ModState)
        If ModState.Exception IsNot Nothing Then
            ' Only the message text is kept. The constructor's Catch then displays it.
            Throw New Exception(ModState.Exception.Message)
        End If
        m_dsSwitchAndCAIRSData = DirectCast(ModState.HashTable("DataSet"), DataSet)

        ' Only the Set Device branch can prompt the user and swap in other records. The other
        ' branches only decide whether each side counts as present.
        If SyncTableName = bs2Table.TableName Then
            lblImport.Text = "To import Switch Data on the currently selected Set Device, select the Import button."

            ' If two tables share a name, the later one wins, because the loop does not stop at
            ' the first match.
            For IDX = 0 To (m_dsSwitchAndCAIRSData.Tables.Count - 1)
                'Get index for table in dataset
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = bs2Table.TableName Then
                    FoundSelectedRecordIndex = IDX
                End If
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = SyncListView.ViewName Then
                    FoundMatchingRecordIndex = IDX
                End If

            Next

            'IR 61336 - New code
            If m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0).Item(bs2Table.Fn(bs2Table.Fields.PortNumber, False)) Is System.DBNull.Value Then
                ' Runs only when the switch row has no PortNumber. The DN2, extension and position
                ' values are then used to look for another switch record with the same number.
                ' Each assignment converts implicitly, so a DBNull in DN2, MainExtenion or
                ' Position throws here.
                Dim buttonNumber As Byte = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0)(bs2Table.Fn(bs2Table.Fields.DN2, False))
                Dim directory_main As String = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0)(bs2Table.Fn(bs2Table.Fields.MainExtenion, False))
                Dim portNumber As String = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0)(bs2Table.Fn(bs2Table.Fields.Position, False))
                Dim tmpSwitchSyncSetMainGuid As Object = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0)(bs2Table.Fn(bs2Table.Fields.RelatedSwitchSyncSetMainGUID, False))

                Dim setMainGUID As System.Guid
                ' Nothing or DBNull becomes an empty Guid. Any other value must already be a
                ' Guid, or DirectCast throws.
                If tmpSwitchSyncSetMainGuid Is Nothing OrElse tmpSwitchSyncSetMainGuid Is System.DBNull.Value Then
                    setMainGUID = New Guid
                Else
                    setMainGUID = DirectCast(tmpSwitchSyncSetMainGuid, Guid)
                End If

                ' The lookup gets the directory number, switch GUID, button number, position and
                ' set main GUID. It returns ReturnValue, possibly a replacement PortName, and up
                ' to three DataTables.
                ModState = New Unique.Utilities.ModelState("SwitchSync.SELECT.FINDPOSSIBLEMATCHINGSWITCHRECFORSETSYNC")

                ModState.HashTable("Directory_Main") = directory_main
                ModState.HashTable("SwitchGUID") = m_SwitchGUID
                ModState.HashTable("ButtonNumber") = buttonNumber
                ModState.HashTable("PortName") = portNumber
                ModState.HashTable("SetMainGUID") = setMainGUID

                WinController.TransferControl(ModState)

                Dim iReturn As Byte
                ' CByte of a missing entry gives 0, which is treated as no match found.
                iReturn = CByte(ModState.HashTable("ReturnValue"))

                If iReturn > 0 Then
                    ' Replaces the local position with the port name the lookup found, so the
                    ' prompt names the switch port of the other record.
                    portNumber = CStr(ModState.HashTable("PortName"))

                    Dim message As String = "There is a record for this number: " & _
                        directory_main & " in Switch assigned to port: " & portNumber & _
                        ". Do you want to use this data to update the port on this record? Click 'Yes' to update. Click 'No' to delete."

                    Dim result As MsgBoxResult = DisplayMessage.ShowMessage(message, MsgBoxStyle.YesNoCancel, Nothing)
                    ' Returning False makes the constructor skip ShowDialog, so nothing is
                    ' displayed or changed.
                    If result = MsgBoxResult.Cancel Then Return False

                    If result = MsgBoxResult.Yes Then
                        Dim TempTable1 As DataTable = CType(ModState.HashTable("DataTable"), DataTable)
                        Dim TempTable2 As DataTable = CType(ModState.HashTable("SecondaryDataTable"), DataTable)
                        Dim TempTable3 As DataTable = CType(ModState.HashTable("TertiaryDataTable"), DataTable)

                        ' Both tables are cleared before Merge so the old rows are not kept beside
                        ' the returned ones. Merging into the existing tables keeps their names
                        ' and positions, so both indexes stay valid.
                        m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Clear()
                        m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Clear()


                        m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Merge(TempTable1)
                        m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Merge(TempTable2)
                        ' The third returned table is added as a new table rather than merged.
                        ' Tables.Add throws if the DataSet already has a table of that name or if
                        ' the table belongs to another DataSet.
                        m_dsSwitchAndCAIRSData.Tables.Add(TempTable3)

                        ' Writes 2 into SwitchSyncSetType of the merged switch row. This needs
                        ' TempTable2 to contain at least one row.
                        m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0).Item(bs2Table.Fn(bs2Table.Fields.SwitchSyncSetType, False)) = CByte(2)
                        m_modRecord = True
                    End If
                End If

                ' A No answer, or a lookup that found nothing, marks the switch side as absent.
                ' Example: PortNumber is DBNull and ReturnValue is 0, so m_modRecord stays False
                ' and the index becomes -1. That later turns the button into Delete.
                If Not m_modRecord Then
                    FoundSelectedRecordIndex = -1
                End If

                'End IR 61336 - New   Code
            End If

            'IR 61336: No longer compare the Cairs Set Data
            If m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Rows.Count = 0 Then

                'Cairs has no record
                'IR 61336 - New code
                Dim buttonNumber As Byte
                ' The button number is read only while the switch side is still present. Otherwise
                ' it keeps its default of 0, and the condition below fails anyway because the
                ' index is checked first.
                If FoundSelectedRecordIndex >= 0 Then buttonNumber = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0)(bs2Table.Fn(bs2Table.Fields.DN2, False))

                Dim MsgLevl As Byte

                ' The Cairs match lookup runs only for button numbers below 2, and only when the
                ' switch record is present.
                If FoundSelectedRecordIndex >= 0 AndAlso buttonNumber < 2 Then
                    ' Uses the same switch-row fields as the switch lookup, this time to search
                    ' Cairs for a record carrying this number.
                    Dim directory_main As String = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0)(bs2Table.Fn(bs2Table.Fields.MainExtenion, False))
                    Dim portNumber As String = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0)(bs2Table.Fn(bs2Table.Fields.Position, False))

                    ' Returns ReturnValue, a port name and two DataTables, in the same way as the
                    ' switch lookup.
                    ModState = New Unique.Utilities.ModelState("SwitchSync.SELECT.FINDPOSSIBLEMATCHINGCAIRSRECFORSETSYNC")

                    ModState.HashTable("Directory_Main") = directory_main
                    ModState.HashTable("SwitchGUID") = m_SwitchGUID
                    ModState.HashTable("ButtonNumber") = buttonNumber
                    ModState.HashTable("PortName") = portNumber

                    WinController.TransferControl(ModState)

                    MsgLevl = CByte(ModState.HashTable("ReturnValue"))
                    portNumber = CStr(ModState.HashTable("PortName"))

                    If MsgLevl > 0 Then
                        Dim messagePreface As String = ""

                        ' Levels 1 and 2 choose between the wording for a Cairs record without a
                        ' port and the wording that names its port.
                        If MsgLevl = 1 Then
                            'Cairs has no portnumber
                            messagePreface = "There is a record for this number: " & _
                                directory_main & " in Cairs " & _
                                "that has no port. Do you want to " & _
                                "update this record?" & _
                                " Click 'Yes' to update. Click 'No' to create new record."

                        ElseIf MsgLevl = 2 Then
                            'Cairs has a portnumber
                            messagePreface = "There is a record for this number: " & _
                                directory_main & " in Cairs " & _
                                "assigned to port: " & portNumber & ". Do you want to " & _
                                "update this record? Click 'Yes' to update." & _
                                " Click 'No' to create new record."

                        End If

                        Dim result As MsgBoxResult = DisplayMessage.ShowMessage(messagePreface, MsgBoxStyle.YesNoCancel, Nothing)
                        ' As in the switch prompt, Cancel returns False and the dialog is not
                        ' shown.
                        If result = MsgBoxResult.Cancel Then Return False

                        If result = MsgBoxResult.Yes Then
                            Dim TempTable1 As DataTable = CType(ModState.HashTable("DataTable"), DataTable)
                            Dim TempTable2 As DataTable = CType(ModState.HashTable("SecondaryDataTable"), DataTable)

                            ' No Clear is needed before this Merge, because this branch is reached
                            ' only when the Cairs table has no rows. The second table is added as
                            ' a new table, under the same Tables.Add rules as above.
                            m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Merge(TempTable1)
                            m_dsSwitchAndCAIRSData.Tables.Add(TempTable2)
                            'IR 67761 Only put '2' if we are doing a variant set modification 
                            m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0).Item(bs2Table.Fn(bs2Table.Fields.SwitchSyncSetType, False)) = CByte(2)
                            m_modRecord = True
                        End If
                    End If

                    'End IR 61336 - New Code
                End If

                ' A No answer, or a lookup that found nothing, leaves the Cairs side absent, so
                ' its grid is not initialized.
                If Not m_modRecord Then
                    FoundMatchingRecordIndex = -1
                End If
            End If

        ElseIf SyncTableName = bs2PortTable.TableName Then
            ' For ports, the switch side counts as absent when its RelatedCAIRSPortDetailGUID is
            ' DBNull. The Cairs side counts as absent when the PortDetail table has no rows.
            lblImport.Text = "To import Switch Data on the currently selected Port, select the Import button."
            'Get index for table in dataset
            For IDX = 0 To (m_dsSwitchAndCAIRSData.Tables.Count - 1)
                'Get index for table in dataset
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = bs2PortTable.TableName Then
                    FoundSelectedRecordIndex = IDX
                End If
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = portTable.TableName Then
                    FoundMatchingRecordIndex = IDX
                End If

            Next

            ' Reads Rows(0) without checking, so the switch port table must contain at least one
            ' row or this throws into the constructor's Catch.
            If m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0).Item(bs2PortTable.Fn(bs2PortTable.Fields.RelatedCAIRSPortDetailGUID, False)) Is System.DBNull.Value Then
                'Cairs has no port and has no record
                FoundSelectedRecordIndex = -1
            End If

            If m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Rows.Count = 0 Then
                FoundMatchingRecordIndex = -1
            End If

        ElseIf SyncTableName = bs2KeyFeatureTable.TableName Then
            ' Key features follow the same pattern as ports. The switch link field is
            ' RelatedFKMFeatureGUID and the Cairs side is the key feature list view.
            lblImport.Text = "To import Switch Data on the currently selected Key Feature, select the Import button."

            For IDX = 0 To (m_dsSwitchAndCAIRSData.Tables.Count - 1)
                'Get index for table in dataset
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = bs2KeyFeatureTable.TableName Then
                    FoundSelectedRecordIndex = IDX
                End If
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = KeyFeatureListView.ViewName Then
                    FoundMatchingRecordIndex = IDX
                End If
            Next

            If m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0).Item(bs2KeyFeatureTable.Fn(bs2KeyFeatureTable.Fields.RelatedFKMFeatureGUID, False)) Is System.DBNull.Value Then
                'Cairs has no key featue and has no record
                FoundSelectedRecordIndex = -1
            End If

            If m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Rows.Count = 0 Then
                FoundMatchingRecordIndex = -1
            End If

        ElseIf SyncTableName = bs2HuntGroupTable.TableName Then 'New Code
            ' Hunt groups follow the same pattern. The switch side is absent when DirHuntGroupGUID
            ' is DBNull, and the Cairs side is the hunt group list view.
            lblImport.Text = "To import Switch Data on the currently selected Hunt Group, select the Import button."

            For IDX = 0 To (m_dsSwitchAndCAIRSData.Tables.Count - 1)
                'Get index for table in dataset
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = bs2HuntGroupTable.TableName Then
                    FoundSelectedRecordIndex = IDX
                End If
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = HuntListView.ViewName Then
                    FoundMatchingRecordIndex = IDX
                End If
            Next

            If m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0).Item(bs2HuntGroupTable.Fn(bs2HuntGroupTable.Fields.DirHuntGroupGUID, False)) Is System.DBNull.Value Then
                'Cairs has no hunt group and has no record
                FoundSelectedRecordIndex = -1
            End If

            If m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Rows.Count = 0 Then
                FoundMatchingRecordIndex = -1
            End If

            'IR 62112 - New code    
        ElseIf SyncTableName = machineCodeTable.TableName Then
            ' The CS2100 port table is paired with the PortDetail table and is tested on its own
            ' RelatedCAIRSPortDetailGUID, the same way as the EWSD port branch.
            lblImport.Text = "To import Switch Data on the currently selected Port, select the Import button."

            For IDX = 0 To (m_dsSwitchAndCAIRSData.Tables.Count - 1)
                'Get index for table in dataset
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = machineCodeTable.TableName Then
                    FoundSelectedRecordIndex = IDX
                End If
                If m_dsSwitchAndCAIRSData.Tables(IDX).TableName = portTable.TableName Then
                    FoundMatchingRecordIndex = IDX
                End If

            Next

            If m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex).Rows(0).Item(machineCodeTable.Fn(machineCodeTable.Fields.RelatedCAIRSPortDetailGUID, False)) Is System.DBNull.Value Then
                'Cairs has no port and has no record
                FoundSelectedRecordIndex = -1
            End If

            If m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex).Rows.Count = 0 Then
                FoundMatchingRecordIndex = -1
            End If
            'End IR 62112 - New code
        Else
            'Add non-processing or new processing Case statements here.
            lblImport.Text = "To import Switch Data on the currently selected (IMPORT ITEM), select the Import button."
            ' For any other table name the user is told it is unsupported. True is still returned,
            ' so the dialog opens with neither grid initialized.
            DisplayMessage.ShowMessage("Populating import tables not done for this sync type.", MsgBoxStyle.Critical, Nothing)
            Return True
        End If

        ' A missing switch side turns the button caption into "Delete". cmdImport_Click relies on
        ' this exact text to choose its delete path, so changing the caption changes what the
        ' click does.
        If FoundSelectedRecordIndex = -1 Then
            If SyncTableName = bs2Table.TableName Then
                lblImport.Text = "To delete Cairs Data on the currently selected Set Device, select the Delete button."
                cmdImport.Text = "Delete"
            ElseIf SyncTableName = bs2KeyFeatureTable.TableName Then
                lblImport.Text = "To delete Cairs Data on the currently selected Key Feature, select the Delete button."
                cmdImport.Text = "Delete"

            ElseIf SyncTableName = bs2PortTable.TableName Then
                lblImport.Text = "To delete Cairs Data on the currently selected Port, select the Delete button."
                cmdImport.Text = "Delete"

            ElseIf SyncTableName = bs2HuntGroupTable.TableName Then
                lblImport.Text = "To delete Cairs Data on the currently selected Hunt, select the Delete button."
                cmdImport.Text = "Delete"

            ElseIf SyncTableName = machineCodeTable.TableName Then
                lblImport.Text = "To delete Cairs Data on the currently selected Port, select the Delete button."
                cmdImport.Text = "Delete"

            Else
                lblImport.Text = "Data currently only exists in CAIRS"
                cmdImport.Enabled = False
            End If
            lblSwitch.Text = "Switch Data - Does not exist"
        Else
            If FoundSelectedRecordIndex >= 0 Then
                ' The grid is bound to the whole DataSet and shows only the table at the given
                ' index, as a card view of its rows.
                grdSwitchData.InitControl(m_dsSwitchAndCAIRSData, False, FoundSelectedRecordIndex, True)
                grdSwitchData.UltraGrid.DisplayLayout.Bands(0).CardView = True
            End If
        End If

        If FoundMatchingRecordIndex = -1 Then
            lblCairs.Text = "Cairs Data - Does not exist"
        Else
            If FoundMatchingRecordIndex >= 0 Then
                ' Binds the Cairs grid the same way, to the matching index.
                grdCairsData.InitControl(m_dsSwitchAndCAIRSData, False, FoundMatchingRecordIndex, True)
                grdCairsData.UltraGrid.DisplayLayout.Bands(0).CardView = True
            End If
        End If

        If FoundMatchingRecordIndex = -1 AndAlso FoundSelectedRecordIndex = -1 Then
            ' When both sides are absent there is nothing to show. The constructor's Catch
            ' displays this message and the dialog stays closed.
            Throw New Exception("Related record already deleted from Cairs or not a complete Cairs record.")
        End If

        ' Only a Set Device with both records present is compared. Both rows are read as Rows(0),
        ' and the result is recorded in m_MajorChange for the need-data form.
        If SyncTableName = bs2Table.TableName Then
            If FoundMatchingRecordIndex >= 0 AndAlso FoundSelectedRecordIndex >= 0 Then
                Dim CairsSetDS As DataTable = m_dsSwitchAndCAIRSData.Tables(FoundMatchingRecordIndex)
                Dim SWitchSyncSetDS As DataTable = m_dsSwitchAndCAIRSData.Tables(FoundSelectedRecordIndex)

                'IR 53016: If cairs ext or set port isn't the same, and analog/digitial doesn't match, don't update
                'Added null strings on and comparison values - item 3 of defect 54880
                Dim BS2Number As String = CairsSetDS.Rows(0)(SyncListView.Fields.SwitchSyncExtension.ToString).ToString
                ' The "BS2" values come from the Cairs list view and the "Cairs" values come from
                ' the switch table, whatever the variable names suggest. Column names come from
                ' the Fields enum names through ToString, not through Fn. ToString turns a DBNull
                ' into an empty string, so a missing value compares as "".
                Dim BS2Port As String = CairsSetDS.Rows(0)(SyncListView.Fields.SwitchSyncSetPosition.ToString).ToString
                Dim CairsNumber As String = SWitchSyncSetDS.Rows(0)(bs2Table.Fields.MainExtenion.ToString).ToString
                Dim CairsPort As String = SWitchSyncSetDS.Rows(0)(bs2Table.Fields.Position.ToString).ToString

                ' Trim means spacing alone never counts as a change. For example, " 12" and "12"
                ' compare equal.
                If Trim(BS2Port) <> Trim(CairsPort) Then
                    m_MajorChange = "NUMBERS"
                End If

                If Trim(BS2Number) <> Trim(CairsNumber) Then

                    ' Overwrites any "NUMBERS" set just above, so a number change takes precedence
                    ' over a position change.
                    m_MajorChange = "PORTS" & "|" & Trim(BS2Number)


                    'While you are updating an Existing Cairs Set 
                    'does the cairs ext. belong to the set: DO they have the same analog/digital
                    Dim BS2AorD As Byte = CairsSetDS.Rows(0)(SyncListView.Fields.IsAnalog.ToString)
                    Dim CairsSetPosition As Byte = SWitchSyncSetDS.Rows(0)(bs2Table.Fields.IsAnalog.ToString)

                    ' The analog/digital flags are converted implicitly to Byte and compared. If
                    ' they differ, Import is disabled and Close is the only remaining action.
                    If BS2AorD <> CairsSetPosition Then
                        m_DeleteSet = True
                        lblImport.Text = "Cairs currently cannot handle an Analog port set to or from a Digital port set sync."
                        cmdImport.Enabled = False
                    End If
                End If


            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Disposal order matters: the DataSet first, then every control depth-first, then the helper's
    ''' static hooks. After this, m_dsSwitchAndCAIRSData is Nothing and must not be used.
    ''' </summary>
    Private Sub Frm_SwitchSyncImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'IR# 7194

        m_dsSwitchAndCAIRSData.Dispose()
        m_dsSwitchAndCAIRSData = Nothing

        DisposeControls(Me.Controls)
        DisposeHelp.InfragisticsHelper.RemoveHooksToStaticEvents()

    End Sub

    ''' <summary>
    ''' Recursively disposes each child control before its parent. The collection is copied to an
    ''' array first because disposing a control removes it from its parent's Controls collection,
    ''' which would change the collection while it is being walked.
    ''' </summary>
    Private Sub DisposeControls(ByVal lstControls As Control.ControlCollection)
        Dim ctrlCurrent As Control
        ' An empty collection makes an array with upper bound -1, so the loop does nothing and the
        ' recursion ends at leaf controls.
        Dim arrControls(lstControls.Count - 1) As Control
        lstControls.CopyTo(arrControls, 0)
        For Each ctrlCurrent In arrControls
            'need this variable to help check for haveing disposed non-existant control
            Dim strName As String = ctrlCurrent.Name

            DisposeControls(ctrlCurrent.Controls)

            ' Controls in a read-only collection are skipped. Their children were already visited
            ' by the recursive call above.
            If lstControls.IsReadOnly = True Then
                'Nothing - the control does not exist
            Else
                ctrlCurrent.Dispose()

            End If
        Next
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing raises FormClosed, which disposes the DataSet and the controls.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Chooses the action from m_SyncTableName and the current caption. A delete sends an update
    ''' request, and an import opens the need-data form, except for hunt groups, which send a
    ''' request either way. Request errors are collected into strErrorMessage and exceptions are
    ''' caught. The Finally block always shows any collected error and closes this form, so each
    ''' click ends the dialog.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Dim CairsSwitchSyncSetDataRow As DataRow
        Dim CairsSwitchSyncSetDataView As DataTable

        Dim FrmNeedData As Frm_SwitchSyncImport_NeedData = Nothing

        Dim bs2Table As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice
        Dim bs2PortTable As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_Port
        Dim bs2KeyFeatureTable As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_KeyFeature
        Dim bs2HuntGroupTable As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_HuntGroup
        Dim bs2MachineCodeTable As New Unique.CAIRS.Common.Schema.SwitchSync_CS2100_Port
        Dim bs2KeyFeatureListView As New Unique.CAIRS.Common.Schema.View.SwitchSyncKeyFeatureList
        Dim PortTable As New Unique.CAIRS.Common.Schema.PortDetail

        Dim SyncListView As New Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList
        Dim strErrorMessage As String = ""

        Try

            Dim CorrespondingSwitchKeyFeatureData As DataRow

            Dim CairsSwitchSyncPortKey As System.Guid
            Dim CairsSwitchSyncSetKey As System.Guid
            Dim CairsSwitchSyncSetMainGuid As System.Guid
            Dim SwitchSyncPHPort As String
            Dim CorrespondingPortKey As System.Guid
            Dim CorrespondingSetKey As System.Guid

            Dim ModState As Unique.Utilities.ModelState

            Select Case m_SyncTableName

                Case bs2Table.TableName
                    ' InStr matches any caption that contains "Delete", so both "Delete" and
                    ' "Delete/Import" take this path. Any other caption goes straight to the
                    ' need-data form.
                    If InStr(cmdImport.Text, "Delete") > 0 Then
                        ' Tables are fetched by name here, not by the indexes InitForm used, and
                        ' each one must have a first row. A DBNull in a GUID column makes
                        ' DirectCast throw, and the Catch below reports it.
                        CairsSwitchSyncSetDataView = m_dsSwitchAndCAIRSData.Tables(SyncListView.ViewName)
                        CairsSwitchSyncSetDataRow = CairsSwitchSyncSetDataView.Rows(0)

                        CairsSwitchSyncSetMainGuid = DirectCast(CairsSwitchSyncSetDataRow(SyncListView.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchSyncSetMainGUID)), Guid)

                        SwitchSyncPHPort = Trim(CairsSwitchSyncSetDataRow(SyncListView.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchSyncExtension)))

                        Dim CairsSwitchSyncSetTable As DataTable = m_dsSwitchAndCAIRSData.Tables(bs2Table.TableName)
                        Dim CairsSwitchSyncSetTableRow As DataRow = CairsSwitchSyncSetTable.Rows(0)
                        CairsSwitchSyncSetKey = DirectCast(CairsSwitchSyncSetTableRow(bs2Table.Fn(bs2Table.Fields.GUID, False)), Guid)


                        CorrespondingSetKey = DirectCast(CairsSwitchSyncSetDataRow(SyncListView.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchSyncSetPortGUID)), Guid)

                        ' The "Delete/Import" path deletes the Cairs set without updating the sync
                        ' logs. It then clears the local Cairs view so the need-data form starts
                        ' with no Cairs set rows.
                        If cmdImport.Text = "Delete/Import" Then

                            'IR 61336 - Delete the set and any of its associated ports etc but not the ext. and all its associated lines.
                            ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.DELETESET")

                            ' The "SwitchGUID" key carries the set main GUID read from the Cairs
                            ' view, not m_SwitchGUID.
                            ModState.HashTable("SwitchGUID") = CairsSwitchSyncSetMainGuid
                            ModState.HashTable("portName") = SwitchSyncPHPort
                            ModState.HashTable("SetMainGUID") = CorrespondingSetKey
                            ModState.HashTable("SwitchGUID") = CairsSwitchSyncSetMainGuid
                            ModState.HashTable("DataTable") = CairsSwitchSyncSetDataView
                            ModState.HashTable("GUID") = CairsSwitchSyncSetKey
                            ModState.HashTable("UpdateSyncLogs") = False

                            WinController.TransferControl(ModState, Me, False)

                            CairsSwitchSyncSetDataView.Clear()
                            FrmNeedData = CreateNewNeedDataForm(m_SyncTableName, m_dsSwitchAndCAIRSData)

                        ElseIf cmdImport.Text = "Delete" Then

                            'IR 59783 Item 4
                            Dim iExtButton As Byte = CairsSwitchSyncSetDataRow(SyncListView.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.IsOnExt))

                            ' When IsOnExt is above 1 (for example 2), only the button is removed
                            ' from the set through DELETEBUTTONONSET. Values of 0 or 1 delete the
                            ' whole set through DELETESET. Both requests also update the sync
                            ' logs.
                            If iExtButton > 1 Then

                                Dim tmpCairsSwitchSyncSetExtGUID As Object = CairsSwitchSyncSetDataRow(SyncListView.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchSyncSetDirectoryNumberDetailGUID))
                                Dim CairsSwitchSyncSetExtGUID As Guid
                                ' Nothing or DBNull becomes an empty Guid. Any other value must
                                ' already be a Guid, or DirectCast throws.
                                If tmpCairsSwitchSyncSetExtGUID Is Nothing OrElse tmpCairsSwitchSyncSetExtGUID Is System.DBNull.Value Then
                                    CairsSwitchSyncSetExtGUID = New Guid
                                Else
                                    CairsSwitchSyncSetExtGUID = DirectCast(tmpCairsSwitchSyncSetExtGUID, Guid)
                                End If

                                ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.DELETEBUTTONONSET")

                                ModState.HashTable("SwitchGUID") = CairsSwitchSyncSetMainGuid
                                ModState.HashTable("DirectoryExtGUID") = CairsSwitchSyncSetExtGUID
                                ModState.HashTable("DataTable") = CairsSwitchSyncSetDataView
                                ModState.HashTable("GUID") = CairsSwitchSyncSetKey
                                ModState.HashTable("UpdateSyncLogs") = True

                                WinController.TransferControl(ModState, Me, False)

                                If ModState.Exception IsNot Nothing Then
                                    ' The request's error is kept and shown in Finally rather than
                                    ' thrown, so the form still closes normally.
                                    strErrorMessage = ModState.Exception.Message.ToString
                                End If

                            Else
                                'IR 61336 - Delete the set and any of its associated ports etc but not the ext. and all its associated lines.
                                ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.DELETESET")

                                ModState.HashTable("SwitchGUID") = CairsSwitchSyncSetMainGuid
                                ModState.HashTable("portName") = SwitchSyncPHPort
                                ModState.HashTable("SetMainGUID") = CorrespondingSetKey
                                ModState.HashTable("DataTable") = CairsSwitchSyncSetDataView
                                ModState.HashTable("GUID") = CairsSwitchSyncSetKey
                                ModState.HashTable("UpdateSyncLogs") = True

                                WinController.TransferControl(ModState, Me, False)

                                If ModState.Exception IsNot Nothing Then
                                    strErrorMessage = ModState.Exception.Message.ToString
                                End If

                            End If

                        End If
                    Else
                        ' Import opens the need-data form with this DataSet, m_MajorChange and
                        ' m_modRecord. Any tables added or replaced in InitForm are part of what
                        ' it receives.
                        FrmNeedData = CreateNewNeedDataForm(m_SyncTableName, m_dsSwitchAndCAIRSData)
                    End If

                Case bs2PortTable.TableName
                    If cmdImport.Text = "Delete" Then
                        ' A port delete sends the Cairs PortDetail GUID, the switch port row GUID,
                        ' the switch port's RelatedIDGUID as "SwitchGUID", and its trimmed port
                        ' number.
                        Dim CairsSwitchSyncPortTable As DataTable = m_dsSwitchAndCAIRSData.Tables(PortTable.TableName)
                        Dim CairsSwitchSyncPortTableRow As DataRow = CairsSwitchSyncPortTable.Rows(0)
                        CorrespondingPortKey = DirectCast(CairsSwitchSyncPortTableRow(PortTable.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.GUID, False)), Guid)

                        Dim CairsSwitchPortTable As DataTable = m_dsSwitchAndCAIRSData.Tables(bs2PortTable.TableName)

                        Dim CairsSwitchPortTableRow As DataRow = CairsSwitchPortTable.Rows(0)

                        Dim CorrespondingSwitchPortKey As Guid = DirectCast(CairsSwitchPortTableRow(bs2PortTable.Fn(bs2PortTable.Fields.GUID, False)), Guid)
                        CairsSwitchSyncPortKey = DirectCast(CairsSwitchPortTableRow(bs2PortTable.Fn(bs2PortTable.Fields.RelatedIDGUID, False)), Guid)

                        SwitchSyncPHPort = Trim(CairsSwitchPortTableRow(bs2PortTable.Fn(bs2PortTable.Fields.PortNumber, False)))

                        ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.EWSDPORTDELETERECORDS")
                        ModState.HashTable("portGUID") = CorrespondingPortKey
                        ModState.HashTable("GUID") = CorrespondingSwitchPortKey
                        ModState.HashTable("SwitchGUID") = CairsSwitchSyncPortKey
                        ModState.HashTable("PortName") = SwitchSyncPHPort

                        WinController.TransferControl(ModState, Me, False)

                        If ModState.Exception IsNot Nothing Then
                            strErrorMessage = ModState.Exception.Message.ToString
                        End If

                    Else
                        FrmNeedData = CreateNewNeedDataForm(m_SyncTableName, m_dsSwitchAndCAIRSData)
                    End If

                Case bs2KeyFeatureTable.TableName
                    If cmdImport.Text = "Delete" Then
                        ' A key feature delete takes the FKM feature GUID from the Cairs list
                        ' view. It takes the row GUID and RelatedIDGUID from the switch table,
                        ' sending the latter as "SwitchGUID".
                        Dim CairsSwitchKeyFeatureTable As DataTable = m_dsSwitchAndCAIRSData.Tables(bs2KeyFeatureListView.ViewName)
                        Dim CairsSwitchKeyFeatureTableRow As DataRow = CairsSwitchKeyFeatureTable.Rows(0)
                        CorrespondingSwitchKeyFeatureData = CairsSwitchKeyFeatureTableRow

                        Dim CorrespondingKeyFeatureKey As Guid = DirectCast(CorrespondingSwitchKeyFeatureData(bs2KeyFeatureListView.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncKeyFeatureList.Fields.FKMFeatureGUID)), Guid)

                        Dim CairsSwitchSyncKeyFeatureTable As DataTable = m_dsSwitchAndCAIRSData.Tables(bs2KeyFeatureTable.TableName)
                        Dim CairsSwitchSyncKeyFeatureTableRow As DataRow = CairsSwitchSyncKeyFeatureTable.Rows(0)

                        Dim CairsSwitchKeyFeatureKey As Guid = DirectCast(CairsSwitchSyncKeyFeatureTableRow(bs2KeyFeatureTable.Fn(bs2KeyFeatureTable.Fields.GUID, False)), Guid)

                        Dim SwitchSyncMainDirectoryNumberDetailGuid As Guid = DirectCast(CairsSwitchSyncKeyFeatureTableRow(bs2KeyFeatureTable.Fn(bs2KeyFeatureTable.Fields.RelatedIDGUID, False)), Guid)

                        ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.EWSDEWSDDELETEKEYFEATURERECORDS")
                        ModState.HashTable("fkmFeatureGUID") = CorrespondingKeyFeatureKey
                        ModState.HashTable("GUID") = CairsSwitchKeyFeatureKey
                        ModState.HashTable("SwitchGUID") = SwitchSyncMainDirectoryNumberDetailGuid

                        WinController.TransferControl(ModState, Me, False)

                        If ModState.Exception IsNot Nothing Then
                            strErrorMessage = ModState.Exception.Message.ToString
                        End If

                    Else
                        FrmNeedData = CreateNewNeedDataForm(m_SyncTableName, m_dsSwitchAndCAIRSData)
                    End If

                Case bs2HuntGroupTable.TableName
                    If cmdImport.Text = "Delete" Then

                        ' Hunt groups pass the whole DataSet to the request for both delete and
                        ' import. This is the only sync type whose import does not open the
                        ' need-data form.
                        ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.EWSDHUNTGROUPDELETERECORD")
                        ModState.HashTable("DataSet") = m_dsSwitchAndCAIRSData

                        WinController.TransferControl(ModState, Me, False)

                        If ModState.Exception IsNot Nothing Then
                            strErrorMessage = ModState.Exception.Message.ToString
                        End If
                    Else
                        ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.EWSDHUNTGROUPUPDATERECORD")
                        ModState.HashTable("DataSet") = m_dsSwitchAndCAIRSData

                        WinController.TransferControl(ModState, Me, False)

                        If ModState.Exception IsNot Nothing Then
                            strErrorMessage = ModState.Exception.Message.ToString
                        End If
                    End If

                Case bs2MachineCodeTable.TableName
                    If cmdImport.Text = "Delete" Then
                        ' A CS2100 port delete gathers the same three GUIDs as the EWSD port
                        ' delete, but sends no port name.
                        Dim CairsSwitchMachineCodeTable As DataTable = m_dsSwitchAndCAIRSData.Tables(PortTable.TableName)
                        Dim CairsSwitchMachineCodeTableRow As DataRow = CairsSwitchMachineCodeTable.Rows(0)
                        CorrespondingPortKey = DirectCast(CairsSwitchMachineCodeTableRow(PortTable.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.GUID, False)), Guid)

                        Dim CairsMachineCodePortTble As DataTable = m_dsSwitchAndCAIRSData.Tables(bs2MachineCodeTable.TableName)

                        Dim CairsSwitchMachineCodeTableRow2 As DataRow = CairsMachineCodePortTble.Rows(0)

                        Dim CorrespondingSwitchPortKey As Guid = DirectCast(CairsSwitchMachineCodeTableRow2(bs2MachineCodeTable.Fn(bs2MachineCodeTable.Fields.GUID, False)), Guid)
                        CairsSwitchSyncPortKey = DirectCast(CairsSwitchMachineCodeTableRow2(bs2MachineCodeTable.Fn(bs2MachineCodeTable.Fields.RelatedIDGUID, False)), Guid)

                        ModState = New Unique.Utilities.ModelState("SwitchSync.UPDATE.CS2100PORTDELETERECORDS")
                        ModState.HashTable("portGUID") = CorrespondingPortKey
                        ModState.HashTable("GUID") = CorrespondingSwitchPortKey
                        ModState.HashTable("SwitchGUID") = CairsSwitchSyncPortKey

                        WinController.TransferControl(ModState, Me, False)

                        If ModState.Exception IsNot Nothing Then
                            strErrorMessage = ModState.Exception.Message.ToString
                        End If

                    Else
                        FrmNeedData = CreateNewNeedDataForm(m_SyncTableName, m_dsSwitchAndCAIRSData)
                    End If

                Case Else
                    'Add non-processing or new processing Case statements here.
                    DisplayMessage.ShowMessage("This import is not supported.", MsgBoxStyle.Critical, Nothing)
                    ' Exit Try jumps to Finally, so an unsupported table still closes the form
                    ' after the message.
                    Exit Try
            End Select

            If Not FrmNeedData Is Nothing Then
                ' Reached once the need-data form has been created. Disposing it releases it
                ' before this form closes.
                FrmNeedData.Dispose()
            End If
        Catch ex As Exception
            DisplayMessage.Show(ex.Message)
        Finally
            If strErrorMessage <> "" Then
                DisplayMessage.Show(strErrorMessage)
            End If
            ' Runs on success, on a request error and on an exception alike, so the dialog never
            ' stays open after a click.
            Me.Close()
        End Try




    End Sub

    ''' <summary>
    ''' Hands the need-data form the state InitForm computed. m_MajorChange is Nothing when no Set
    ''' Device difference was found or the sync type is not Set Device.
    ''' </summary>
    Private Function CreateNewNeedDataForm(ByVal SyncTableName As String, ByVal dsSwitchAndCairs As DataSet) As Frm_SwitchSyncImport_NeedData
        Return New Frm_SwitchSyncImport_NeedData(SyncTableName, dsSwitchAndCairs, m_MajorChange, m_modRecord)

    End Function

End Class
