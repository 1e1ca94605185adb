' Shows a modal dialog that collects the extra CAIRS data one switch-sync record needs before it
' can be imported, for one of four switch tables chosen by the sync table name passed in. The
' constructor stores the shared DataSet. Initform then builds or refreshes the matching CAIRS-side
' row from row 0 of the switch table and binds it to the card-view grid, and only then is the
' dialog shown. For set devices, a ColumnChanged handler re-queries the template drop-down
' whenever the set type changes. Continue validates the edited row, flags the switch row and hands
' the whole DataSet to an update request, and closing the form disposes that DataSet and every
' control.
Imports Unique
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View
Imports System.Collections.Generic
Imports Infragistics.Win.UltraWinTree
Imports Unique.CAIRS.UI.DisposeHelp
Imports Unique.CAIRS.UI

Public Class Frm_SwitchSyncImport_NeedData

    Dim m_CardName As String
    Dim m_StartOption As Byte
    ''' <summary>
    ''' Shared DataSet holding both the switch table and the CAIRS-side view or table for the record
    ''' being imported. Every method works on row 0 of the tables it uses, and the FormClosed
    ''' handler disposes whatever DataSet this field holds at that point.
    ''' </summary>
    Dim m_dsSwitchAndCairs As DataSet
    ''' <summary>
    ''' Compared against each schema object's TableName to pick the initialisation and save branch,
    ''' and against a literal table name in the template drop-down handler.
    ''' </summary>
    Dim m_SyncTableName As String
    Dim m_MajorChange As String
    ''' <summary>
    ''' Passed unchanged to the set-device update request as its ReturnValue entry.
    ''' </summary>
    Dim m_modRecord As Boolean

#Region "Drop Downs"
    ''' <summary>
    ''' Attached to ColumnChanged on the set-device view. Only a change to the SetTypeGUID column
    ''' refreshes the template list, so the handler's own write to SetTemplateGuid does not call
    ''' back into it.
    ''' </summary>
    Private Sub ImportSetChanged(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = SwitchSyncNSetDeviceList.Fields.SetTypeGUID.ToString Then
            UpdateSetTemplateDropDown(sender, e)
        End If
    End Sub
    'occurs after the user selects a set type to update button 2 & 3 state types column
    Private Sub UpdateSetTemplateDropDown(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Clearing the set type leaves the current template value and the drop-down contents
        ' untouched.
        If e.ProposedValue Is DBNull.Value Then
            Exit Sub
        End If
        ' Reads the new set type from the row's Proposed version, so the lookup uses the value the
        ' user just chose rather than the one being replaced.
        Dim propouposedSetTypeGUID As Guid = CType(e.Row(SwitchSyncNSetDeviceList.Fields.SetTypeGUID.ToString, DataRowVersion.Proposed), Guid)
        Dim setTypeDescription As String
        ' Only the EWSD set-device sync has a template filter. For any other table the user is
        ' told so and nothing changes. The set type description used for filtering comes from row
        ' 0 of the switch table.
        If m_SyncTableName = "SwitchSync_EWSD_SetDevice" Then
            Dim cairsView As New SwitchSync_EWSD_SetDevice
            Dim cairsDtr As DataTable
            Dim cairsDataRow As DataRow
            cairsDtr = m_dsSwitchAndCairs.Tables("SwitchSync_EWSD_SetDevice")
            cairsDataRow = cairsDtr.Rows(0)
            setTypeDescription = CType(cairsDataRow.Item(cairsView.Fn(SwitchSync_EWSD_SetDevice.Fields.Set_Type, False)), String)

        Else
            DisplayMessage.ShowMessage("Drop down not filtered for this switch type yet.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If
        'retrieves a filtered datatable for the dropdown based on the set type and structure (eg, computer, telephone etc)
        Dim ms As New ModelState("SwitchSync.LIST.RECREATETEMPLATEDROPDOWN")
        ms.HashTable("SetTypeGuid") = propouposedSetTypeGUID
        ms.HashTable("Set_Type") = setTypeDescription
        WinController.TransferControl(ms)
        Dim dtr As DataTable = CType(ms.HashTable("DataTable"), DataTable)
        Dim port As New SwitchSyncNSetDeviceList
        ' This is the same view table whose ColumnChanged event led here, so the write below lands
        ' on the row the user is editing.
        Dim dt As DataTable = m_dsSwitchAndCairs.Tables(port.ViewName)
        Dim dr As DataRow = dt.Rows(0)
        Dim setTemplateGUID As Guid = CType(ms.HashTable("SetTemplateGuid"), Guid)
        dr(port.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid)) = setTemplateGUID
        'fill datasource GT with filtered template data
        m_dsSwitchAndCairs.Tables("DropDown_" & SetTemplateButtonFeature.Fields.SetTemplateGuid.ToString).Rows.Clear()
        ' The drop-down source table is emptied and then merged with the new rows, so templates
        ' belonging to a previously chosen set type do not linger. The table is found by the
        ' DropDown_ prefix plus the SetTemplateGuid field name.
        m_dsSwitchAndCairs.Tables("DropDown_" & SetTemplateButtonFeature.Fields.SetTemplateGuid.ToString).Merge(dtr)
        Dim portTableIndex As Integer = m_dsSwitchAndCairs.Tables.IndexOf(port.ViewName)
        Dim display As New Displays
        ' Reapplies the grid's extended properties against the view's index in the DataSet after
        ' the drop-down table has changed.
        display.SetExtendedProperties(m_dsSwitchAndCairs, grdExtraCairsData.UltraGrid, True, portTableIndex, False, Nothing, 0)
        'allow user to edit template guid if settemplatemguid = empty
        If setTemplateGUID = Guid.Empty Then
            grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
        Else
            ' A template already resolved by the lookup is locked, while Guid.Empty opens the
            ' cell. For example, a returned non-empty GUID disables the cell, whereas Guid.Empty
            ' lets the user choose one so that Continue's template check can pass.
            grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        End If
    End Sub
#End Region

#Region "Data conversion work"

#Region "Initialize Form"
    ''' <summary>
    ''' Runs the whole dialog from the constructor. The fields are stored first because Initform
    ''' reads them. ShowDialog blocks until the form closes, so construction returns only after the
    ''' user has continued or cancelled. When Initform returns False the form is never shown.
    ''' </summary>
    Public Sub New(ByVal SyncTableName As String, ByVal dsSwitchAndCairs As DataSet, ByVal majorChange As String, Optional ByVal modRecord As Boolean = False)
        InitializeComponent()
        m_dsSwitchAndCairs = dsSwitchAndCairs
        m_SyncTableName = SyncTableName
        m_MajorChange = majorChange
        m_modRecord = modRecord
        If Initform() Then
            SetGridProperties()
            ShowDialog()
        End If
    End Sub

    Private Sub SetGridProperties()
        ' Clicking a cell enters edit mode at once. Whether the cell accepts the edit still
        ' depends on the column's CellActivation, which each init routine grants only to selected
        ' columns.
        Dim ultragrid As Infragistics.Win.UltraWinGrid.UltraGridOverride = grdExtraCairsData.UltraGrid.DisplayLayout.Override
        ultragrid.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
    End Sub

    ''' <summary>
    ''' Dispatches on the sync table name to the matching init routine; the schema objects are
    ''' created only to read their TableName values. It returns True only when a routine finished
    ''' without a UniqueException, and for set devices only when Initform_SetDeviceData also
    ''' reported success. Any other path falls through to the default False, so the constructor
    ''' skips ShowDialog.
    ''' </summary>
    Private Function Initform() As Boolean
        Dim setDeviceTable As New SwitchSync_EWSD_SetDevice
        Dim portTable As New SwitchSync_EWSD_Port
        Dim keyFeatureTable As New SwitchSync_EWSD_KeyFeature
        Dim huntGroupTable As New SwitchSync_EWSD_HuntGroup
        Dim cs2100PortTable As New SwitchSync_CS2100_Port

        Try
            If m_SyncTableName = setDeviceTable.TableName Then
                If Initform_SetDeviceData() Then

                    ' The handler is attached only after the row is built and the grid bound, so
                    ' filling the row during initialisation never triggers a template lookup.
                    Dim setDeviceView As New SwitchSyncNSetDeviceList
                    'hook up event to update template dropdown when user selects a type
                    AddHandler m_dsSwitchAndCairs.Tables(setDeviceView.ViewName).ColumnChanged, AddressOf ImportSetChanged
                    Return True
                End If
            ElseIf m_SyncTableName = portTable.TableName Then
                ' The port, key feature and CS2100 routines return no status; reaching the Return
                ' means they ran without throwing.
                Initform_EWSD_PortData()
                Return True
            ElseIf m_SyncTableName = keyFeatureTable.TableName Then
                Initform_KeyFeatureData()
                Return True
            ElseIf m_SyncTableName = cs2100PortTable.TableName Then
                Initform_CS2100_PortData()
                Return True
            Else
                ' An unsupported table shows this message and the function returns False.
                DisplayMessage.ShowMessage("This import not supported for this sync type", MsgBoxStyle.Critical, Nothing)
            End If
        Catch ue As UniqueException
            DisplayMessage.Show(ue.Message, My.Resources.Messages.UserActionError, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ' Continue is disabled; Initform then returns False, so the dialog is not opened.
            cmdContinue.Enabled = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the CAIRS set-device row from row 0 of the EWSD switch table. If the view already
    ''' holds a row, the switch values are copied over it and the row is flagged only when its
    ''' template is missing. Otherwise a new row is assembled from a supplemental-data lookup. It
    ''' returns False, with Continue disabled, when the lookup reports an error or a UniqueException
    ''' is caught.
    ''' </summary>
    Private Function Initform_SetDeviceData() As Boolean
        Try
            Dim sErr As String
            Dim setDeviceView As New SwitchSyncNSetDeviceList
            Dim setDeviceDataTable As DataTable = m_dsSwitchAndCairs.Tables(setDeviceView.ViewName)
            Dim setDeviceDataRow As DataRow
            Dim sw2000SetDeviceTable As New SwitchSync_EWSD_SetDevice
            Dim sw2000SetDeviceDataTable As DataTable = m_dsSwitchAndCairs.Tables(sw2000SetDeviceTable.TableName)
            ' Row 0 of the switch table must exist; the dialog always works on that single switch
            ' record.
            Dim sw2000SetDeviceDataRow As DataRow = sw2000SetDeviceDataTable.Rows(0)
            Dim settempGuid As Guid = Guid.Empty
            Dim buttonNumber As Integer
            Dim switchGuid As Guid
            Dim cardType As Byte
            Dim siteGuid As Guid = Guid.Empty
            ' Set when the type/template drop-downs need rebuilding and the site and template
            ' cells may need unlocking.
            Dim toggleDirty As Boolean = False
            ' An existing CAIRS row has its descriptive columns overwritten with the switch
            ' values. Its GUID, site, switch and template columns are not touched here.
            If setDeviceDataTable.Rows.Count > 0 Then
                setDeviceDataRow = setDeviceDataTable.Rows(0)
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Port_Name)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Directory_Number)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Directory_Extension, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Set_Type)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Set_Type, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.In_Service_Date)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.In_Service_Date, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Primary_Request_Type_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Primary_Request_Type_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Incomplete_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Incomplete_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.On_Order_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.On_Order_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Purged_Date)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Purged_Date, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Termination_Date)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Termination_Date, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Is_Button_Created_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Is_Button_Created_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Button_Labels)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Labels, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Ticket_Phase)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Ticket_Phase, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Volume_Provisioned)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Volume_Provisioned, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Scre_Usage)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Scre_Usage, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Secondary_Dir_Line_Listing)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Secondary_Dir_Line_Listing, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Add_Equips_Listing)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Add_Equips_Listing, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.CCS7_Link_Set)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.CCS7_Link_Set, False))


                ' A template that is null or Guid.Empty counts as missing. For example, an
                ' existing row with an empty template sets toggleDirty, so the drop-downs are
                ' rebuilt below.
                If setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid)) Is DBNull.Value Then
                    toggleDirty = True
                ElseIf CType(setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid)), Guid) = Guid.Empty Then
                    toggleDirty = True
                End If
                ' These values drive the drop-down rebuild and cell unlocking further down.
                ' settempGuid keeps its Guid.Empty start value in this branch.
                siteGuid = CType(setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SiteGUID)), Guid)
                buttonNumber = CType(setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Button_Number)), Integer)
                switchGuid = CType(setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SwitchGUID)), Guid)
                cardType = CType(setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.CardType)), Byte)
            Else
                ' No CAIRS row exists yet, so the keys the supplemental lookup needs are gathered
                ' from the switch row.
                switchGuid = CType(sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False)), Guid)
                Dim setTypeGuid As Guid = CType(sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.SetTypeGUID, False)), Guid)
                Dim sw2000SetType As String = CType(sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Set_Type, False)), String)
                ' A null card type becomes 0 and a null button number becomes 1, so a record
                ' without button data is treated as the main button.
                If sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Card_Type, False)) Is DBNull.Value Then
                    cardType = 0
                Else
                    cardType = CType(sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Card_Type, False)), Byte)
                End If
                Dim portName As String = CType((sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name, False))), String)
                If sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False)) Is DBNull.Value Then
                    buttonNumber = 1
                Else
                    buttonNumber = CType(sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False)), Integer)
                End If
                Dim directoryNumber As String = CType(sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Directory_Extension, False)), String)
                ' The lookup receives number, port, button, switch, set type and card type. It
                ' returns the set main, site, set type, set device, primary listing and template
                ' identities, plus an ErrorMsg string.
                Dim ms As New ModelState("SwitchSync.SELECT.FINDSUPPLEMENTALDATA")
                ms.HashTable("directoryNumber") = directoryNumber
                ms.HashTable("portName") = portName
                ms.HashTable("buttonNumber") = buttonNumber
                ms.HashTable("SwitchGUID") = switchGuid
                ms.HashTable("SetTypeGuid") = setTypeGuid
                ms.HashTable("CardType") = cardType
                WinController.TransferControl(ms)
                ' Results are read back from the same hash table the request was filled in with;
                ' setTypeGuid is overwritten by the returned value.
                Dim setMainGuid As Guid = CType(ms.HashTable("SetMainGUID"), Guid)
                siteGuid = CType(ms.HashTable("Site_GUID"), Guid)
                setTypeGuid = CType(ms.HashTable("SetTypeGuid"), Guid)
                Dim setDeviceGuid As Guid = CType(ms.HashTable("GUID"), Guid)
                Dim primDirListingGuid As Guid = CType(ms.HashTable("primaryDirectoryLineListing"), Guid)
                settempGuid = CType(ms.HashTable("SetTemplateGuid"), Guid)

                ' A non-empty error stops initialisation. Continue is disabled, the message is
                ' shown, and the function returns its default False, so the dialog never opens.
                sErr = CType(ms.HashTable("ErrorMsg"), String)
                If sErr <> "" Then
                    cmdContinue.Enabled = False
                    DisplayMessage.ShowMessage(sErr, MsgBoxStyle.OkOnly, Nothing)
                    Exit Function
                End If
                If buttonNumber > 1 Then
                    'this code fixes a problem with v1.3.11.1 to v1.3.11.2. An "incorrect" set template (with same set type) was used
                    'per CAIRS data. But the correct set template was assigned to the main button. For buttonNumbers>1, make sure that the set type matches the
                    'set type of the main button. It will be left up to the user to choose the correct set template.
                    setTypeGuid = CType(ms.HashTable("SetTypeGuid"), Guid)
                End If
                ' The new row gets a fresh GUID of its own, while SetDevice_GUID carries the GUID
                ' the lookup returned.
                setDeviceDataRow = setDeviceDataTable.NewRow
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Guid)) = Guid.NewGuid
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetDevice_GUID)) = setDeviceGuid
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SiteGUID)) = siteGuid
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid)) = settempGuid
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Set_Type)) = sw2000SetType
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SwitchGUID)) = switchGuid
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Port_Name)) = portName
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Directory_Number)) = directoryNumber
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.PrimaryDirectoryLineListingGUID)) = primDirListingGuid
                If setMainGuid = Guid.Empty Then
                    setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetMain_Guid)) = Guid.Empty
                Else
                    setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetMain_Guid)) = setMainGuid
                End If
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.CardType)) = cardType
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Button_Number)) = buttonNumber

                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.In_Service_Date)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.In_Service_Date, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Primary_Request_Type_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Primary_Request_Type_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Incomplete_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Incomplete_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.On_Order_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.On_Order_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Purged_Date)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Purged_Date, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Termination_Date)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Termination_Date, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Is_Button_Created_Attribute)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Is_Button_Created_Attribute, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Button_Labels)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Labels, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Ticket_Phase)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Ticket_Phase, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Volume_Provisioned)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Volume_Provisioned, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Scre_Usage)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Scre_Usage, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Secondary_Dir_Line_Listing)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Secondary_Dir_Line_Listing, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Add_Equips_Listing)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Add_Equips_Listing, False))
                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.CCS7_Link_Set)) = sw2000SetDeviceDataRow(sw2000SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.CCS7_Link_Set, False))

                setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.Sync_ActionType)) = ""
                ' The added row becomes row 0 of the view, which Continue and the template handler
                ' read. A newly built row always needs its drop-downs rebuilt.
                setDeviceDataTable.Rows.Add(setDeviceDataRow)
                toggleDirty = True
            End If
            If toggleDirty Then
                ' Only main buttons (number 0 or 1) rebuild the set type/template drop-downs;
                ' button 3, for example, keeps whatever lists the DataSet already holds. The
                ' request receives the DataSet and hands one back, and the field is replaced with
                ' what comes back, so later reads use it.
                If buttonNumber < 2 Then
                    Dim ms As New ModelState("SwitchSync.LIST.RECREATETYPETEMPLATEDROPDOWN")
                    ms.HashTable("Category") = cardType
                    ms.HashTable("SetManufacturer") = 0
                    ms.HashTable("DataSet") = m_dsSwitchAndCairs
                    ms.HashTable("SwitchGUID") = switchGuid
                    WinController.TransferControl(ms)
                    m_dsSwitchAndCairs = CType(ms.HashTable("DataSet"), DataSet)
                End If
            End If
            ' Binds the grid to the view by its index in the DataSet and shows the single row as a
            ' card.
            Dim setDeviceTableIndex As Integer = m_dsSwitchAndCairs.Tables.IndexOf(setDeviceView.ViewName)
            grdExtraCairsData.InitControl(m_dsSwitchAndCairs, True, setDeviceTableIndex, True)
            grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).CardView = True
            If toggleDirty Then
                If buttonNumber < 2 Then
                    'make site and template guid editable if appropriate
                    If siteGuid = Guid.Empty Then
                        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(SwitchSyncNSetDeviceList.Fields.SiteGUID.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                    End If
                    If settempGuid = Guid.Empty Then
                        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                    End If
                End If
            End If
            Return True
        Catch ue As UniqueException
            DisplayMessage.Show(ue.Message, My.Resources.Messages.UserActionError, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            cmdContinue.Enabled = False
        End Try
    End Function

    ''' <summary>
    ''' Prepares the PortDetail row for an EWSD port. An existing row only has PortCID and GroupName
    ''' refreshed, and only from non-null switch values. A missing row is created under the switch's
    ''' port group with ModifyProvision as circuit status, override start option 0 and the group
    ''' start option off.
    ''' </summary>
    Private Sub Initform_EWSD_PortData()
        Dim portDtlTable As New PortDetail
        Dim portDtlDataTable As DataTable = m_dsSwitchAndCairs.Tables(portDtlTable.TableName)
        Dim portDtlDataRow As DataRow
        Dim sw2000PortTable As New SwitchSync_EWSD_Port
        Dim sw2000PortDataTable As DataTable = m_dsSwitchAndCairs.Tables(sw2000PortTable.TableName)
        Dim sw2000PortDataRow As DataRow = sw2000PortDataTable.Rows(0)
        If portDtlDataTable.Rows.Count > 0 Then
            portDtlDataRow = portDtlDataTable.Rows(0)
            If Not sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.PortPhysSeq, False)) Is DBNull.Value Then
                portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.PortCID, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.PortPhysSeq, False))
            End If
            If Not sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.Grouping_Code, False)) Is DBNull.Value Then
                portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.GroupName, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.Grouping_Code, False))
            End If
        Else
            Dim switchGuid As Guid = CType(sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.SwitchGUID, False)), Guid)
            ' The port group is looked up by switch GUID and comes back in the hash table's GUID
            ' entry.
            Dim ms As New ModelState("SwitchSync.SELECT.GETPORTGROUP")
            ms.HashTable("SwitchGUID") = switchGuid
            WinController.TransferControl(ms)
            Dim portgroupGuid As Guid = CType(ms.HashTable("GUID"), Guid)
            portDtlDataRow = portDtlDataTable.NewRow
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.GUID, False)) = Guid.NewGuid
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.PortGroupGUID, False)) = portgroupGuid
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.CardChanged, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.Card_Changed, False))
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.PortCID, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.PortPhysSeq, False))
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.GroupName, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_Port.Fields.Grouping_Code, False))
            ' CircuitIDStatus and ApplyGroupStartOption get starting values here because they are
            ' the two columns unlocked for the user below.
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.CircuitIDStatus, False)) = PortDetail.StartOption.ModifyProvision
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.OverrideStartOption, False)) = CByte(0)
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.ApplyGroupStartOption, False)) = False

            portDtlDataTable.Rows.Add(portDtlDataRow)
        End If

        'Displaybound can handle cairs port null values.
        Dim portTableIndex As Integer = m_dsSwitchAndCairs.Tables.IndexOf(portDtlTable.TableName)
        grdExtraCairsData.InitControl(m_dsSwitchAndCairs, True, portTableIndex, True)
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).CardView = True
        ' Circuit ID status and the apply-group-start flag are the only columns this routine
        ' unlocks. GroupName is shown from the switch and checked only when Continue is pressed.
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(PortDetail.Fields.CircuitIDStatus.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(PortDetail.Fields.ApplyGroupStartOption.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
    End Sub

    ''' <summary>
    ''' Prepares the key-feature list row. An existing row gets Relay_Rack, DN_Type and Key_Value
    ''' refreshed where the switch has values. A new row takes the switch's FKC, its key value
    ''' number as Port_Number and a GroupNumber of 1.
    ''' </summary>
    Private Sub Initform_KeyFeatureData()
        Dim portDtlTable As New SwitchSyncKeyFeatureList
        Dim portDtlDataTable As DataTable = m_dsSwitchAndCairs.Tables(portDtlTable.ViewName)
        Dim portDtlDataRow As DataRow
        Dim sw2000PortTable As New SwitchSync_EWSD_KeyFeature
        Dim sw2000PortDataTable As DataTable = m_dsSwitchAndCairs.Tables(sw2000PortTable.TableName)
        Dim sw2000PortDataRow As DataRow = sw2000PortDataTable.Rows(0)
        Dim manufacturerView As New FkmFeatureManufacturer
        Dim manufactorerDataTable As DataTable = m_dsSwitchAndCairs.Tables(manufacturerView.ViewName)
        If portDtlDataTable.Rows.Count > 0 Then
            portDtlDataRow = portDtlDataTable.Rows(0)
            If Not sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Relay_Rack, False)) Is DBNull.Value Then
                portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.Relay_Rack)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Relay_Rack, False))
            End If
            If Not sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.DN_Type, False)) Is DBNull.Value Then
                portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.DN_Type)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.DN_Type, False))
            End If
            If Not sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Key_Value, False)) Is DBNull.Value Then
                portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.Key_Value)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Key_Value, False))
            End If
        Else
            Dim relayRackString As String = ""
            ' The relay rack shown prefers the name from the first manufacturer row. With no such
            ' row, or an empty name, the switch's own relay rack is used. When a manufacturer name
            ' is present, Relay_Rack shows it while Switch_Relay_Rack still holds the switch's
            ' value.
            If manufactorerDataTable.Rows.Count > 0 Then
                Dim manfDataRow As DataRow = manufactorerDataTable.Rows(0)
                relayRackString = CType(manfDataRow(manufacturerView.Fn(FkmFeatureManufacturer.Fields.ManufacturerName)), String)
            End If
            Dim sw2000switchGuid As Guid = CType(sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID, False)), Guid)
            portDtlDataRow = portDtlDataTable.NewRow
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.GUID)) = Guid.NewGuid
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.SwitchGUID)) = sw2000switchGuid
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.FKC)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKC, False))
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.Port_Number)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.KeyValue_Num, False))
            If relayRackString <> "" Then
                portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.Relay_Rack)) = relayRackString
            Else
                portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.Relay_Rack)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Relay_Rack, False))
            End If
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.Switch_Relay_Rack)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Relay_Rack, False))
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.DN_Type)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.DN_Type, False))
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.Key_Value)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Key_Value, False))
            ' 1 is the default group; the user can edit it, and Continue rejects 0.
            portDtlDataRow(portDtlTable.Fn(SwitchSyncKeyFeatureList.Fields.GroupNumber)) = 1

            portDtlDataTable.Rows.Add(portDtlDataRow)
        End If

        'Displaybound can handle cairs port null values.
        Dim portTableIndex As Integer = m_dsSwitchAndCairs.Tables.IndexOf(portDtlTable.ViewName)
        grdExtraCairsData.InitControl(m_dsSwitchAndCairs, True, portTableIndex, True)
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).CardView = True
        ' GroupNumber is the only column this routine unlocks.
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(SwitchSyncKeyFeatureList.Fields.GroupNumber.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
    End Sub

    ''' <summary>
    ''' Follows the EWSD port routine for a CS2100 port. The difference is that PortCID comes from
    ''' the switch Port_Name, and an existing row has only PortCID refreshed.
    ''' </summary>
    Private Sub Initform_CS2100_PortData()
        Dim portDtlTable As New PortDetail
        Dim portDtlDataTable As DataTable = m_dsSwitchAndCairs.Tables(portDtlTable.TableName)
        Dim portDtlDataRow As DataRow
        Dim sw2000PortTable As New SwitchSync_CS2100_Port
        Dim sw2000PortDataTable As DataTable = m_dsSwitchAndCairs.Tables(sw2000PortTable.TableName)
        Dim sw2000PortDataRow As DataRow = sw2000PortDataTable.Rows(0)
        If portDtlDataTable.Rows.Count > 0 Then
            portDtlDataRow = portDtlDataTable.Rows(0)
            If Not sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_CS2100_Port.Fields.Port_Name, False)) Is DBNull.Value Then
                portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.PortCID, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_CS2100_Port.Fields.Port_Name, False))
            End If
        Else
            Dim switchGuid As Guid = CType(sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_CS2100_Port.Fields.SwitchGUID, False)), Guid)
            Dim ms As New ModelState("SwitchSync.SELECT.GETPORTGROUP")
            ms.HashTable.Add("SwitchGUID", switchGuid)
            WinController.TransferControl(ms)
            Dim portgroupGuid As Guid = CType(ms.HashTable("GUID"), Guid)
            portDtlDataRow = portDtlDataTable.NewRow
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.GUID, False)) = Guid.NewGuid
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.PortGroupGUID, False)) = portgroupGuid
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.CardChanged, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_CS2100_Port.Fields.CARD_CHANGED, False))
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.PortCID, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_CS2100_Port.Fields.Port_Name, False))
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.GroupName, False)) = sw2000PortDataRow(sw2000PortTable.Fn(SwitchSync_CS2100_Port.Fields.GROUPING_CODE, False))
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.CircuitIDStatus, False)) = PortDetail.StartOption.ModifyProvision
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.ApplyGroupStartOption, False)) = False
            portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.OverrideStartOption, False)) = CByte(0)

            portDtlDataTable.Rows.Add(portDtlDataRow)
        End If

        'Displaybound can handle cairs port null values.
        Dim portTableIndex As Integer = m_dsSwitchAndCairs.Tables.IndexOf(portDtlTable.TableName)
        grdExtraCairsData.InitControl(m_dsSwitchAndCairs, True, portTableIndex, True)
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).CardView = True
        ' As for EWSD ports, only circuit ID status and the apply-group-start flag are opened for
        ' editing.
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(PortDetail.Fields.CircuitIDStatus.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
        grdExtraCairsData.UltraGrid.DisplayLayout.Bands(0).Columns(PortDetail.Fields.ApplyGroupStartOption.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
    End Sub

    ''' <summary>
    ''' Closing by any route disposes the DataSet the form holds and every child control. It then
    ''' removes the static event hooks registered through InfragisticsHelper.
    ''' </summary>
    Private Sub Frm_SwitchSyncImport_NeedData_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        m_dsSwitchAndCairs.Dispose()
        m_dsSwitchAndCairs = Nothing
        DisposeControls(Me.Controls)
        InfragisticsHelper.RemoveHooksToStaticEvents()
    End Sub


    ''' <summary>
    ''' Disposes controls depth-first, so each control's children go before the control itself.
    ''' Iterating over an ArrayList copy matters because disposing a control removes it from its
    ''' parent's collection, which would otherwise change the collection during the For Each.
    ''' </summary>
    Private Sub DisposeControls(ByVal lstControls As Control.ControlCollection)
        For Each ctl As Control In New System.Collections.ArrayList(lstControls)
            Dim controlName = ctl.Name
            DisposeControls(ctl.Controls) ' release ActiveX associated with Addin
            If (lstControls.IsReadOnly) Then
                ' If lstControls.IsReadOnly is TRUE, this code will generate 
                '  an error, so check for NOT before disposing ctl.
            Else
                ctl.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes without saving; the FormClosed handler still disposes the DataSet.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the edited CAIRS row for the current sync table, flags the switch row and sends
    ''' the DataSet to the matching update request. Each validation failure sets sErr and exits.
    ''' Because that exit leaves the Try, the Finally block still runs and shows sErr with the form
    ''' left open. An empty sErr in Finally closes the form.
    ''' </summary>
    Private Sub cmdContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click
        Dim sErr As String = ""
        'Return error message from this block so it can be displayed appropriately with the if block at the end.
        Dim setDeviceTable As New SwitchSync_EWSD_SetDevice
        Dim portTable As New SwitchSync_EWSD_Port
        Dim keyFeatureTable As New SwitchSync_EWSD_KeyFeature
        Dim setTypeTable As New SetType
        Dim setTemplateTable As New SetTemplate
        Dim siteTable As New Site
        Dim portDtlTable As New PortDetail
        Dim cs2100PortTable As New SwitchSync_CS2100_Port
        Dim setdeviceTextCisaCard As String = ""
        Dim setdeviceTextNonCisaCard As String = ""

        Try
            If m_SyncTableName = setDeviceTable.TableName Then
                Dim setDeviceView As New SwitchSyncNSetDeviceList
                Dim setDeviceDataTable As DataTable = m_dsSwitchAndCairs.Tables(setDeviceView.ViewName)
                Dim setDeviceDataRow As DataRow = setDeviceDataTable.Rows(0)
                ' Template and site must each be non-null and not Guid.Empty. For example, a
                ' template left at Guid.Empty yields the Description field name plus " must be
                ' selected." and the dialog stays open.
                If setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid)) Is DBNull.Value Then
                    sErr = setTemplateTable.Fn(SetTemplate.Fields.Description, False) & " must be selected."
                    Exit Sub
                End If
                Dim setTemplateGuid As Guid = CType(setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid)), Guid)
                If setTemplateGuid = Guid.Empty Then
                    sErr = setTemplateTable.Fn(SetTemplate.Fields.Description, False) & " must be selected."
                    Exit Sub
                End If
                If setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SiteGUID)) Is DBNull.Value Then
                    sErr = siteTable.Fn(Global.Unique.CAIRS.Common.Schema.Site.Fields.Site, False) & " must be selected. If no site exists in dropdown then Sites must be added to the Number Plan for this number under the System Admin Menu."
                    Exit Sub
                End If
                Dim siteGuid As Guid = CType(setDeviceDataRow(setDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SiteGUID)), Guid)
                If siteGuid = Guid.Empty Then
                    sErr = siteTable.Fn(Global.Unique.CAIRS.Common.Schema.Site.Fields.Site, False) & " must be selected. If no site exists in dropdown then Sites must be added to the Number Plan for this number under the System Admin Menu."
                    Exit Sub
                End If
                Dim setDeviceTableDtr As DataTable = m_dsSwitchAndCairs.Tables(setDeviceTable.TableName)
                Dim dtrDataRow As DataRow = setDeviceTableDtr.Rows(0)
                ' A null switch button number counts as 1. Only buttons above 1 check whether
                ' their directory number is already placed in CAIRS.
                Dim buttonNumber As Byte = 1
                If Not dtrDataRow(setDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False)) Is DBNull.Value Then buttonNumber = CType(dtrDataRow(setDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False)), Byte)
                If buttonNumber > 1 Then
                    Dim sDn As String = CType(dtrDataRow(setDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Directory_Extension, False)), String)
                    Dim switchGuid As Guid = CType(dtrDataRow(setDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False)), Guid)
                    Dim result As MsgBoxResult
                    Dim ms As New ModelState("SwitchSync.SELECT.VERIFYDIRECTORYASSIGNMENT")

                    ms.HashTable("Directory_Extension") = sDn
                    ms.HashTable("SwitchGUID") = switchGuid
                    WinController.TransferControl(ms, Me, False)
                    Dim iNumAssigned As DataSync.IsNumAssigned = CType(ms.HashTable("IsAssigned"), DataSync.IsNumAssigned)
                    Dim sMsg As String = ""
                    ' A number missing from the dialing plan cannot be imported. The message is
                    ' shown and, with sErr still empty, Finally closes the form without saving.
                    If iNumAssigned = DataSync.IsNumAssigned.NotInNumberPlan Then
                        'Dialing plan does not exist for Phase 1 directory number. SAVE_MANUAL_DEFINITION and build the number plan
                        sMsg = ("The number: " & sDn & ", does not exist in the dialing plan for this switch. Cannot import.")
                        result = DisplayMessage.ShowMessage(sMsg, MsgBoxStyle.Information, Nothing)
                        Exit Sub
                    ElseIf iNumAssigned = DataSync.IsNumAssigned.NotAssigned Then
                        'If IsNumAssigned is false then set switch is found but not placed in CAIRS. Do not import this record...ask user if he wants to exit so that the main listed number can be assigned first.
                        sMsg = "The number: " & sDn & ", is not assigned anywhere in Cairs. Select 'Yes' to exit so the main listed number can be assigned first. Select 'No' if you want to create this button as the main instance of this number."
                        result = DisplayMessage.ShowMessage(sMsg, MsgBoxStyle.YesNo, Nothing)
                        ' Yes exits and closes the form without saving. No falls through, and the
                        ' button is saved as the main instance of the number.
                        If result = MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                End If
                ' The flag is set on the switch row before the DataSet is handed to the update
                ' request, so the request sees it.
                dtrDataRow(setDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.IsButtonCreated, False)) = True
                Dim ms2 As New ModelState("SwitchSync.UPDATE.EWSDSETDEVICEUPDATERECORD")
                ms2.HashTable("DataSet") = m_dsSwitchAndCairs
                ms2.HashTable("Directory_Extension") = setdeviceTextCisaCard
                ms2.HashTable("ReturnValue") = m_modRecord
                ms2.HashTable("PortSearchKey") = setdeviceTextNonCisaCard
                WinController.TransferControl(ms2, Me, False)
                ' An error reported on ms2.Exception becomes sErr and is shown by Finally, keeping
                ' the form open.
                If Not ms2.Exception Is Nothing Then
                    sErr = ms2.Exception.Message.ToString
                End If
            ElseIf m_SyncTableName = portTable.TableName Then
                ' Both the PortDetail row and the switch port row are row 0 of their tables.
                Dim portDtlDataTable As DataTable = m_dsSwitchAndCairs.Tables(portDtlTable.TableName)
                Dim portDtlDataRow As DataRow = portDtlDataTable.Rows(0)
                Dim portTableDtr As DataTable = m_dsSwitchAndCairs.Tables(portTable.TableName)
                Dim portDataRow As DataRow = portTableDtr.Rows(0)
                portDataRow(portTable.Fn(SwitchSync_EWSD_Port.Fields.PortImported, False)) = True
                ' GroupName must be non-null and not blank after trimming. For example, a value of
                ' three spaces trims to "" and fails with the field name plus " must be filled
                ' out."
                If portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.GroupName, False)) Is DBNull.Value Then
                    sErr = portDtlTable.Fn(PortDetail.Fields.GroupName, False) & " must be filled out."
                    Exit Sub
                ElseIf Trim(CType(portDtlDataRow(portDtlTable.Fn(PortDetail.Fields.GroupName, False)), String)) = "" Then
                    sErr = portDtlTable.Fn(PortDetail.Fields.GroupName, False) & " must be filled out."
                    Exit Sub
                End If
                ' The whole DataSet, holding both the switch and CAIRS tables, is the only input
                ' passed to the request.
                Dim ms As New ModelState("SwitchSync.UPDATE.EWSDPORTUPDATERECORD")
                ms.HashTable("DataSet") = m_dsSwitchAndCairs
                WinController.TransferControl(ms, Me, False)
                If Not ms.Exception Is Nothing Then
                    sErr = ms.Exception.Message.ToString
                End If
            ElseIf m_SyncTableName = keyFeatureTable.TableName Then
                Dim keyFeatureView As New SwitchSyncKeyFeatureList
                Dim portDtlFilterDataTable As DataTable = m_dsSwitchAndCairs.Tables(keyFeatureView.ViewName)
                Dim portDtlFilterDataRow As DataRow = portDtlFilterDataTable.Rows(0)
                ' The group number is cast to Byte, so it must fit 0 to 255. A 0 is rejected with
                ' a message, and any positive value goes on to the save.
                Dim groupNumber As Byte = CType(portDtlFilterDataRow(keyFeatureView.Fn(SwitchSyncKeyFeatureList.Fields.GroupNumber)), Byte)
                If groupNumber = 0 Then
                    sErr = "Group Number must be greater than 0"
                ElseIf groupNumber > 0 Then
                    Dim portTableDtr As DataTable = m_dsSwitchAndCairs.Tables(keyFeatureTable.TableName)
                    Dim portDataRow As DataRow = portTableDtr.Rows(0)
                    portDataRow(keyFeatureTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.Imported, False)) = True
                    Dim ms As New ModelState("SwitchSync.UPDATE.EWSDKEYFEATUREUPDATERECORD")
                    ms.HashTable("DataSet") = m_dsSwitchAndCairs
                    WinController.TransferControl(ms, Me, False)
                    If Not ms.Exception Is Nothing Then
                        sErr = ms.Exception.Message.ToString
                    End If
                End If
            ElseIf m_SyncTableName = cs2100PortTable.TableName Then
                Dim portTableDtr As DataTable = m_dsSwitchAndCairs.Tables(cs2100PortTable.TableName)
                Dim portDataRow As DataRow = portTableDtr.Rows(0)
                ' CS2100 ports are not validated here: NeedImported is set and the DataSet goes
                ' straight to the update request.
                portDataRow(cs2100PortTable.Fn(SwitchSync_CS2100_Port.Fields.NeedImported, False)) = True
                Dim ms As New ModelState("SwitchSync.UPDATE.CS2100PORTUPDATERECORD")
                ms.HashTable("DataSet") = m_dsSwitchAndCairs
                WinController.TransferControl(ms, Me, False)
                If Not ms.Exception Is Nothing Then
                    sErr = ms.Exception.Message.ToString
                End If
            Else
                ' Any other sync table only reports that the operation is unsupported, and the
                ' form stays open.
                sErr = "This operation not supported at this time."
            End If
        Catch ue As Unique.Utilities.UniqueException
            ' Only UniqueException is caught. sErr is still empty whenever this runs, so after the
            ' message Finally also closes the form.
            DisplayMessage.Show(ue.Message, My.Resources.Messages.UserActionError, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Finally runs on every exit from the Try, including each Exit Sub above, so this is
            ' the single place where the form closes or the validation message is shown.
            If sErr = "" Then
                Me.Close()
            ElseIf sErr = " " Then
                'This condition handles the leaving of the button2/button3 grid sets.
            Else
                DisplayMessage.ShowMessage(sErr, MsgBoxStyle.OkOnly, Nothing)
            End If
        End Try
    End Sub
#End Region
#End Region

End Class
