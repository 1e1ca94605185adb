' Provides the edit window for one TDM-to-VoIP association set, built on the generic edit form,
' with ribbon tools whose clicks are routed by key to private handlers. Most handlers read the set
' GUID and the lookup main GUID from the first grid row, and the to and from switch GUIDs from the
' first row of the model's first table. They then create or reuse child detail forms, which are
' shown as MDI children of this window. The association-items form receives the lookup-items form
' in its constructor, so handlers build the lookup form first where they create it. Export writes
' the set's items to a JSON text file, import reads that format back, and SaveAll saves each open
' form in a fixed order.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table.TDMToVoipAssociationItems
Imports Unique.CoreBase.DTO.Transfer
Imports System.IO

Public Class FrmTdmToVoipConversionAssociationsMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' The base class receives the action object and the toolbar layout from GetSettings, which is
    ''' always asked for the Unknown switch type here; the designer components are initialized only
    ''' after the base constructor has run.
    ''' </summary>
    Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As CAIRS.FrmGenericEditDetails.DeleteRecordDelegate, ByVal singleSetSync As String)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.TdmToVoipConversionAssociations, FrmTdmToVoipConversionAssociationsMain.GetSettings(displayOption, Unique.DTO.Table.Switch.SwitchType.Unknown), deleteFunction)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Builds three ribbon groups: "Show" holds the General state button and the Associations
    ''' popup, "External Data" holds the Lookup Table button, and "Script Tips" holds help. Every
    ''' tool key comes from the constants below, and ManageCustomActions matches clicks on the same
    ''' constants.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long, Optional ByVal switchTypeValue As Unique.DTO.Table.Switch.SwitchType = Unique.DTO.Table.Switch.SwitchType.Unknown) As ControlUtilities.UltraToolbar.ToolHelper
        Dim result As ControlUtilities.UltraToolbar.ToolHelper
        result = New ControlUtilities.UltraToolbar.ToolHelper("Import", displayOption)
        result.FormDisplayOptions = displayOption

        result.BeginNewGroup()
        result.AddStateButtonTool(VIEWDETAILS, "General", My.Resources.Images.Data_Sync_Center_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        result.HideDefaultSaveAndNewAction = True

        ' With the segmented style, the popup's own key is clicked as a button and handled as
        ' ASSOCIATIONS, while its arrow opens the import, export and copy items.
        Dim popAssoc As Infragistics.Win.UltraWinToolbars.PopupMenuTool = result.AddPopupMenuTool(ASSOCIATIONS, ASSOCIATIONS, My.Resources.Images.Associations_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(popAssoc, IMPORTASSOCIATIONS, "Import Settings", My.Resources.Images.Import_Setting_32, Nothing)
        result.AddToolToPopupMenu(popAssoc, EXPORTASSOCIATIONS, "Export Settings", My.Resources.Images.Export_Setting_32, Nothing)
        result.AddToolToPopupMenu(popAssoc, COPYFROMEXISTING, "Copy Associations From Exisiting", My.Resources.Images.Sync_ImportLog_32, Nothing)

        result.FinishNewGroup("Show", "Show", False)

        ' The spreadsheet icon is taken from whatever Windows associates with the .xls extension,
        ' so it differs between machines.
        Dim iconImage As System.Drawing.Bitmap = UI.Utilities.IconHelper.GetIconFromWindows("file.xls", False)
        result.BeginNewGroup()
        result.AddButtonTool(IMPORTSPREADSHEET, "Lookup Table", iconImage, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        result.FinishNewGroup("Data", "External Data", False)

        result.BeginNewGroup()
        result.AddButtonTool(HELP, "Association Help", My.Resources.Images.Help_48, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        result.FinishNewGroup(HELP, "Script Tips", False)

        Return result
    End Function

    ''' <summary>
    ''' These keys link the tools built in GetSettings to the Select Case in ManageCustomActions;
    ''' changing a value changes both ends.
    ''' </summary>
    Public Const ASSOCIATIONS As String = "Associations"
    Public Const VIEWDETAILS As String = "ViewDetails"
    Public Const IMPORTASSOCIATIONS As String = "ImportAssociations"
    Public Const EXPORTASSOCIATIONS As String = "ExportAssociations"
    Public Const IMPORTSPREADSHEET As String = "ImportSpreadsheet"
    Public Const COPYFROMEXISTING As String = "CopyFromExisting"
    Public Const HELP As String = "Help"

    ''' <summary>
    ''' Cached association-items form; ShowAssociation reuses it, while copy and import replace it
    ''' with a new instance.
    ''' </summary>
    Private m_AssociationDetails As FrmTdmToVoipConversionAssociationsDetails
    ''' <summary>
    ''' Lookup-items form, created at most once by whichever handler needs it first, then handed to
    ''' each association-items form that is built after it.
    ''' </summary>
    Private m_AssociationSpreadsheet As FrmTdmToVoipLookupItemsDetails
    Private m_switchType As Unique.DTO.Table.Switch.SwitchType

    ''' <summary>
    ''' Keys not listed here fall through without action.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case VIEWDETAILS
                Me.ShowGeneralDetails()
            Case ASSOCIATIONS
                Me.ShowAssociation()
            Case IMPORTASSOCIATIONS
                Me.DoImportAssociations()
            Case EXPORTASSOCIATIONS
                Me.DoExportAssociations()
            Case IMPORTSPREADSHEET
                Me.ShowSpreadSheetData()
            Case COPYFROMEXISTING
                Me.DoCopyFromExistingAssociations()
            Case HELP
                Me.DoShowHelpPage()
        End Select
    End Sub

    ''' <summary>
    ''' Opens Resources\AssocScriptHelp\Association_Script_Help.html under the application base
    ''' directory with the shell's default handler. When the file is missing, or the call throws,
    ''' both paths are shown so the lookup can be checked.
    ''' </summary>
    Private Sub DoShowHelpPage()

        Dim filePath As String = String.Empty
        Dim baseDir As String = String.Empty
        Try
            'First set up the path as a string.
            'Then call Process.Start(path string)
            baseDir = AppDomain.CurrentDomain.BaseDirectory
            filePath = Path.Combine(baseDir, "Resources", "AssocScriptHelp\Association_Script_Help.html")
            If File.Exists(filePath) Then
                Diagnostics.Process.Start(filePath)
            Else
                MessageBox.Show(String.Format("Unable to display help.  The help file may be missing or inaccessible.  Technical details:  Base path = {0}, Full path = {1}.", baseDir, filePath))
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error.  Unable to display help.  The help file may be missing or inaccessible. Technical details:  Base path = {0}, Full path = {1}.  ", baseDir, filePath) & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick another association set, fetches that set's items against this set's to
    ''' and from switches, and loads them into a new items form tied to this set's GUID, so the
    ''' copied rows belong to the current set. The picker dialog is disposed whether or not OK was
    ''' chosen.
    ''' </summary>
    Private Sub DoCopyFromExistingAssociations()


        ' The first grid row holds the set being edited; with an empty grid, Rows(0) throws.
        Dim AssSet As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.GUID.ToString).Value
        Dim frm As New FrmAssociationSetSelector(Unique.Utilities.GuidHelper.ObjectToGuid(AssSet))
        Dim returnResult As DialogResult = frm.ShowDialog()

        If returnResult = DialogResult.OK Then

            Dim selItem As Guid = frm.SelectedItem
            Dim detailsRec As DataRow = Me.DataSetInModel.Tables(0).Rows(0)
            Dim toSwitchGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.To_SwitchGuid.ToString))
            Dim FromSwitchGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.From_SwitchGuid.ToString))
            Dim ds As DataSet = Me.GetAssociationItemsByGuid(selItem, toSwitchGuid, FromSwitchGuid)

            ' The lookup-items form is passed as it stands, which is Nothing if neither
            ' Associations nor Lookup Table has been opened yet.
            m_AssociationDetails = New FrmTdmToVoipConversionAssociationsDetails("TdmToVoipConversionAssociations.LIST.GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids", m_deleteFunction, toSwitchGuid, FromSwitchGuid, m_AssociationSpreadsheet)

            m_AssociationDetails.LoadFromExistingDataSet(ds, Unique.Utilities.GuidHelper.ObjectToGuid(AssSet))
            With m_AssociationDetails
                .FormDisplayOption = Me.FormDisplayOption
                .MdiParent = Me
            End With
            Me.ShowSubForm(m_AssociationDetails)
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' After the base class shows the general details form, the form is forced to fill the client
    ''' area.
    ''' </summary>
    Private Sub ShowGeneralDetails()
        ShowDetailsFromRibbon()
        If Not m_frmDetails.Dock = DockStyle.Fill Then
            m_frmDetails.Dock = DockStyle.Fill
        End If
    End Sub
    ''' <summary>
    ''' Shows the association items for this set, creating the lookup form first because the items
    ''' form needs it. Both forms are reused once they exist, so switching between views keeps their
    ''' loaded data.
    ''' </summary>
    Private Sub ShowAssociation()

        Dim AssSet As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.GUID.ToString).Value
        Dim LookupItemsValue As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
        Dim detailsRec As DataRow = Me.DataSetInModel.Tables(0).Rows(0)
        ' Same cell as LookupItemsValue; one is passed as text to the constructor, and this one is
        ' converted to a Guid for loading.
        Dim Field As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
        Dim toSwitchGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.To_SwitchGuid.ToString))
        Dim FromSwitchGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.From_SwitchGuid.ToString))

        If m_AssociationSpreadsheet Is Nothing Then
            m_AssociationSpreadsheet = New FrmTdmToVoipLookupItemsDetails("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid", m_deleteFunction, LookupItemsValue.ToString, False)
            m_AssociationSpreadsheet.LoadDetails(Unique.Utilities.GuidHelper.ObjectToGuid(Field))
        End If

        If m_AssociationDetails Is Nothing Then
            m_AssociationDetails = New FrmTdmToVoipConversionAssociationsDetails("TdmToVoipConversionAssociations.LIST.GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids", m_deleteFunction, toSwitchGuid, FromSwitchGuid, m_AssociationSpreadsheet)
            m_AssociationDetails.LoadDetails(Unique.Utilities.GuidHelper.ObjectToGuid(AssSet))
        End If

        With m_AssociationDetails
            .FormDisplayOption = Me.FormDisplayOption
            .MdiParent = Me
        End With
        Me.ShowSubForm(m_AssociationDetails)
        ResizeForm()
    End Sub

    Private Sub ShowSpreadSheetData()

        Dim AssSet As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.GUID.ToString).Value
        Dim LookupItemsValue As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
        Dim Field As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
        If m_AssociationSpreadsheet Is Nothing Then
            m_AssociationSpreadsheet = New FrmTdmToVoipLookupItemsDetails("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid", m_deleteFunction, LookupItemsValue.ToString, False)
            m_AssociationSpreadsheet.LoadDetails(Unique.Utilities.GuidHelper.ObjectToGuid(Field))
        End If
        With m_AssociationSpreadsheet
            .FormDisplayOption = Me.FormDisplayOption
            .MdiParent = Me
        End With
        Me.ShowSubForm(m_AssociationSpreadsheet)
        ResizeForm()
    End Sub
    ''' <summary>
    ''' Dropping out of and back into the maximized state forces the newly shown child to lay out at
    ''' full size; nothing happens when the window is not maximized.
    ''' </summary>
    Private Sub ResizeForm()
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
    ''' <summary>
    ''' Sends a delete request for this set's GUID through the controller, then runs the callback
    ''' before closing.
    ''' </summary>
    Friend Overrides Sub Delete()
        Dim AssSet As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.GUID.ToString).Value

        Dim ms As New Unique.Utilities.ModelState("TdmToVoipConversionAssociations.DELETE.DeleteAssociationSet")
        ms.HashTable.Item("GUID") = AssSet
        WinController.TransferControl(ms)

        Me.InitCallBack()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the general details, then the association items, then the lookup items, and checks a
    ''' child form only if it has been created. The first failed save returns False at once, leaving
    ''' later forms unsaved and the window open. The callback and the optional close happen only
    ''' after every save succeeds.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then Return False
        End If

        If Not m_AssociationDetails Is Nothing Then
            If m_AssociationDetails.HasChanges Then
                If Not m_AssociationDetails.SaveDetails(True, True) Then Return False
            End If
        End If

        If Not m_AssociationSpreadsheet Is Nothing Then
            If m_AssociationSpreadsheet.HasChanges Then
                If Not m_AssociationSpreadsheet.SaveDetails(True, True) Then Return False
            End If
        End If

        Me.InitCallBack()
        If closeAfterSave Then Me.Close()
        Return True
    End Function

    ''' <summary>
    ''' Fetches this set's items through the same list request the items form uses, turns the rows
    ''' into DTOBasic records, and serializes them as one JSON array into the chosen .txt file. Any
    ''' existing file is overwritten after the dialog's prompt.
    ''' </summary>
    Private Sub DoExportAssociations()
        Dim secOrder As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog

        secOrder.AddExtension = True
        secOrder.OverwritePrompt = True

        secOrder.Filter = "*.txt (txt Files)|*.txt"
        Dim result As DialogResult = secOrder.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then
            Dim AssSet As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.GUID.ToString).Value
            Dim toSwitchGuid As Guid
            Dim FromSwitchGuid As Guid
            Dim LookupItemsValue As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
            Dim Field As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
            Dim detailsRec As DataRow = Me.DataSetInModel.Tables(0).Rows(0)

            toSwitchGuid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.To_SwitchGuid.ToString))
            FromSwitchGuid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.From_SwitchGuid.ToString))
            Dim ds As DataSet = Me.GetAssociationItemsByGuid(AssSet, toSwitchGuid, FromSwitchGuid)


            Dim records As New List(Of DTOBasic)

            Dim fromDs As New TransferFromDataSet(Of DTOBasic)

            ' Replaces the empty list above with the converted rows.
            records = fromDs.TransferFromDataSet(ds)

            Using writer As New StreamWriter(secOrder.FileName, False)
                Dim json As New Newtonsoft.Json.JsonSerializer
                json.Serialize(writer, records)
            End Using
            DisplayMessage.ShowMessage("Export Complete!", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' The request name and its parameters travel in the ModelState hash table; after
    ''' TransferControl the result is read back from the same table under "DataSet". If no such
    ''' entry is present, the cast yields Nothing.
    ''' </summary>
    Private Function GetAssociationItemsByGuid(ByVal assSet As Object, ByVal toSwitchGuid As Guid, ByVal fromSwitchGuid As Guid) As DataSet
        Dim ms As New Unique.Utilities.ModelState("TdmToVoipConversionAssociations.LIST.GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids")
        ms.HashTable.Item("GUID") = assSet
        ms.HashTable.Item("ToSwitchGUID") = toSwitchGuid
        ms.HashTable.Item("FromSwitchGUID") = fromSwitchGuid
        ' GroupByType is always False for the requests made here.
        ms.HashTable.Item("GroupByType") = False

        WinController.TransferControl(ms)

        Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)
        Return ds
    End Function

    ''' <summary>
    ''' Reads a file written by DoExportAssociations and loads its rows into a new items form for
    ''' this set. A null or tableless result returns early, because the builder has already shown
    ''' its error message.
    ''' </summary>
    Private Sub DoImportAssociations()

        Dim secOrder As New OpenFileDialog
        secOrder.Filter = "*.txt (txt Files)|*.txt"
        secOrder.RestoreDirectory = True
        Dim ds As DataSet = Nothing
        Dim result As DialogResult = secOrder.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then
            ds = BuildDataSetFromSavedJsonFile(secOrder)
            If ds Is Nothing OrElse ds.Tables.Count <= 0 Then Return

            Dim AssSet As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.GUID.ToString).Value
            Dim LookupItemsValue As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
            Dim detailsRec As DataRow = Me.DataSetInModel.Tables(0).Rows(0)
            Dim toSwitchGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.To_SwitchGuid.ToString))
            Dim FromSwitchGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(detailsRec(TDMToVoipAssociationMain.Fields.From_SwitchGuid.ToString))
            Dim Field As Object = Me.AMC.TheGrid.Rows(0).Cells(TDMToVoipAssociationMain.Fields.LookupMainGuid.ToString).Value
            ' The imported rows are attached to the current set GUID and the current switches, not
            ' to whatever the file was exported from.
            LoadAssociations(LookupItemsValue, ds, Unique.Utilities.GuidHelper.ObjectToGuid(Field), toSwitchGuid, FromSwitchGuid, AssSet)
        End If

    End Sub

    ''' <summary>
    ''' Reverses the export: the JSON array becomes a list of DTOBasic records, which is then
    ''' rebuilt into a DataSet. If deserialization fails, the result stays Nothing. If it yields
    ''' zero tables, the explicit throw shows the same message, but the empty DataSet is still
    ''' returned, and the caller's table count check stops there.
    ''' </summary>
    Private Function BuildDataSetFromSavedJsonFile(ByVal openFd As System.Windows.Forms.OpenFileDialog) As DataSet
        Dim result As DataSet = Nothing

        Try
            Using reader As New StreamReader(openFd.FileName)
                Dim serializer As New Newtonsoft.Json.JsonSerializer
                Dim recs As New List(Of DTOBasic)
                recs = CType(serializer.Deserialize(reader, GetType(List(Of DTOBasic))), List(Of DTOBasic))

                Dim fromDs As New TransferFromDataSet(Of DTOBasic)

                result = fromDs.CreateDataSet(recs)
            End Using
            If result.Tables.Count <= 0 Then
                Throw New Exception

            End If
        Catch ex As Exception
            MessageBox.Show("Incorrect file format.  Please select a different file.")
        End Try
        Return result

    End Function
    ''' <summary>
    ''' Always builds a new items form, discarding any cached one, and fills it from the given
    ''' DataSet instead of loading from the model.
    ''' </summary>
    Private Sub LoadAssociations(ByVal fieldAssociations As Object, ByVal ds As DataSet, ByVal lookupMainGuid As Guid, ByVal toSwitchGuid As Guid, ByVal fromSwitchGuid As Guid, ByVal assSet As Object)
        ' Need to load the spread sheet data because that load will
        ' have the edit indicators wich we need to match while loading
        ' the association items.  If the edit indicator is off for the
        ' spreadsheet we must make sure it stays that way.
        If m_AssociationSpreadsheet Is Nothing Then
            m_AssociationSpreadsheet = New FrmTdmToVoipLookupItemsDetails("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid", m_deleteFunction, fieldAssociations.ToString, False)
            m_AssociationSpreadsheet.LoadDetails(lookupMainGuid)
        End If
        m_AssociationDetails = New FrmTdmToVoipConversionAssociationsDetails("TdmToVoipConversionAssociations.LIST.GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids", m_deleteFunction, toSwitchGuid, fromSwitchGuid, m_AssociationSpreadsheet)
        m_AssociationDetails.LoadFromExistingDataSet(ds, Unique.Utilities.GuidHelper.ObjectToGuid(assSet))

        With m_AssociationDetails
            .FormDisplayOption = Me.FormDisplayOption
            .MdiParent = Me
        End With
        Me.ShowSubForm(m_AssociationDetails)
        ResizeForm()
    End Sub

End Class
