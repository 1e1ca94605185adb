' Lets the user pick one of three import kinds, load an XML file into a DataSet, preview it in
' uGrid and then send it on for import. SelectImportFile reads the file through GetDataSetFromXML,
' which tries plain XML first and falls back to a binary serialized format. It stores the result
' in the field for the chosen kind and binds it to the grid. btnImport_Click branches on the same
' combo index to ImportDevices, ImportSoftware or ImportScripts. Each of these puts a DataSet
' under the "DataSet" key of a ModelState named after an action and passes it to
' ImportData_DoImport, which calls WinController.TransferControl and offers to show any
' "SecondaryDataset" it finds afterwards. For set types, only the grid rows the user checked, plus
' their dependent rows in the related tables, are copied and validated before import.
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Configuration
Imports System.Xml
Imports System.IO

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinListView
Imports Unique.CAIRS.Common.Actions
Imports Unique.Cairs
Imports Infragistics.Win.UltraWinTree

Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions.ActionHelper
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.ControlUtilities
Imports Unique.CAIRS.Utilities
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.Meta
Imports CAIRS.Actions
Imports SetType = Unique.CAIRS.Common.Schema.SetType


Public Class FrmImportCoreData
Inherits CAIRSMenuForm

#Region " Import Scripts "
    ''' <summary>
    ''' Holds the scripts file loaded by LoadScripts; ImportScripts sends it whole, because scripts
    ''' have no selection column.
    ''' </summary>
    Private m_scriptDs As DataSet

    ''' <summary>
    ''' Uses the action name "SwitchScript.UPDATE.ImportScripts"; the label "Scripts" only appears
    ''' in the completion message.
    ''' </summary>
    Private Sub ImportScripts()
        Dim p_modelState As New Utilities.ModelState("SwitchScript.UPDATE.ImportScripts")

        p_modelState.HashTable.Add("DataSet", m_scriptDs)
        ImportData_DoImport(p_modelState, "Scripts")
    End Sub

    ''' <summary>
    ''' No DataMember is set, so the grid is bound to the DataSet itself, and only the four
    ''' SwitchScriptMain columns stay visible after HideAllColumns.
    ''' </summary>
    Private Sub LoadScripts(ByVal fileName As String)
        Dim newDS As DataSet = GetDataSetFromXML(fileName)

        m_scriptDs = newDS
        uGrid.DataSource = m_scriptDs

        Displays.HideAllColumns(uGrid)

        Displays.ShowColumns(uGrid, _
            New String() {SwitchScriptMain.Fields.ScriptName.ToString, _
            SwitchScriptMain.Fields.ScriptDescription.ToString, _
            SwitchScriptMain.Fields.Command.ToString, _
            SwitchScriptMain.Fields.SoftwareVersion.ToString})
    End Sub
#End Region


    '***************************************
    '*        IMPORT SET DEVICES
    '***************************************

#Region " Import SetDevices "
    ''' <summary>
    ''' The full set-device file as loaded; GetNewDataSetForImport copies the selected subset out of
    ''' it and never changes it.
    ''' </summary>
    Private m_deviceDs As DataSet
    ''' <summary>
    ''' Built in LoadDevices over the complete SetType table and sorted by Guid, so PreImportCheck
    ''' can find base set types that exist in the file but were not checked.
    ''' </summary>
    Private m_dvSetType As DataView
    ''' <summary>
    ''' Report text filled by isDuplicatesInImportTables and rebuilt on each call.
    ''' </summary>
    Private m_strBuild As StringBuilder
    Private m_softwareDs As DataSet
    Private m_dbConnectionString As String = Nothing

    ''' <summary>
    ''' Builds the import DataSet as a chain of filters. ExpansionModule is copied whole with its
    ''' rows, while every other table is cloned as schema only and filled with ImportRow. Checked
    ''' SetType guids select the image, button and SetTypeBySwitchType rows. The SetTypeBySwitchType
    ''' guids then select the virtual buttons, whose guids select their features. A missing table or
    ''' column throws, and ImportDevices reports that as a format error.
    ''' </summary>
    Private Function GetNewDataSetForImport() As DataSet
        Dim ds As New DataSet

        ds.Tables.Add(m_deviceDs.Tables("ExpansionModule").Copy)
        ds.Tables.Add(m_deviceDs.Tables("SetType").Clone)

        'Build string to filter Select SetTypeBySwitchType statement
        Dim selectString As String = String.Empty

        For Each row As UltraWinGrid.UltraGridRow _
                    In uGrid.Rows.GetEnumerator

            ' Reads the unbound "Select" checkbox column, whose default value of False makes
            ' unchecked rows skip the filter.
            If CBool(row.Cells(m_selectionCol).Value) = True Then
                'Select the checked rows
                selectString = selectString + _
                    SetType.Fields.Guid.ToString + "='" + _
                    row.Cells(SetType.Fields.Guid.ToString).Value.ToString + "' OR "

            End If
        Next row
        ' Two checked rows a and b give "GUID='a' OR GUID='b'" once the trailing " OR " is
        ' removed. With nothing checked the filter becomes "1=0", because DataTable.Select with an
        ' empty filter would return every row rather than none.
        selectString = If(selectString = String.Empty, "1=0", Regex.Replace(selectString, " OR $", ""))
        'Put the Set Type back into the dataset
        Dim setTypeRows As DataRow() _
            = m_deviceDs.Tables("SetType").Select(selectString)

        For Each row As DataRow In setTypeRows
            ds.Tables("SetType").ImportRow(row)
        Next row


        'Add Images *********************************************
        ds.Tables.Add(m_deviceDs.Tables("SetTypeImage").Clone)

        ' Rewrites each "GUID=" term to the SetTypeGuid column name, so the same list of set-type
        ' guids filters the images, buttons and SetTypeBySwitchType tables.
        selectString = Regex.Replace(selectString, "GUID=", _
                            String.Format("{0}=", Unique.CAIRS.Common.Schema.SetTypeImage.Fields.SetTypeGuid.ToString))

        Dim setTypeImageRows As DataRow() _
            = m_deviceDs.Tables("SetTypeImage").Select(selectString)

        For Each row As DataRow In setTypeImageRows
            ds.Tables("SetTypeImage").ImportRow(row)
        Next row

        'Add Buttons********************************
        ds.Tables.Add(m_deviceDs.Tables("SetTypeButton").Clone)
        ' Reuses the rewritten SetTypeGuid filter, so SetTypeButton must have a column of that
        ' name or Select throws.
        Dim setTypeButtonRows As DataRow() _
            = m_deviceDs.Tables("SetTypeButton").Select(selectString)

        For Each row As DataRow In setTypeButtonRows
            ds.Tables("SetTypeButton").ImportRow(row)
        Next row

        'Add SetTypeBySwitchType********************************
        ds.Tables.Add(m_deviceDs.Tables("SetTypeBySwitchType").Clone)
        Dim setTypeBySwitchTypeRows As DataRow() _
            = m_deviceDs.Tables("SetTypeBySwitchType").Select(selectString)

        For Each row As DataRow In setTypeBySwitchTypeRows
            ds.Tables("SetTypeBySwitchType").ImportRow(row)
        Next row

        'Add SetTypeVirtualButton********************************
        ds.Tables.Add(m_deviceDs.Tables("SetTypeVirtualButton").Clone)

        ' The second level is keyed on the SetTypeBySwitchType rows already copied into ds, not on
        ' the grid, so only virtual buttons under selected set types are taken.
        selectString = String.Empty
        For Each row As DataRow In _
            ds.Tables("SetTypeBySwitchType").Rows
            selectString = selectString + _
                Unique.CAIRS.Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGuid.ToString + "='" + _
                row.Item(Unique.CAIRS.Common.Schema.SetTypeBySwitchType.Fields.Guid.ToString).ToString + "' OR "

        Next row

        selectString = If(selectString = String.Empty, "1=0", Regex.Replace(selectString, " OR $", ""))

        Dim setTypeVirtualButtonRows As DataRow() _
            = m_deviceDs.Tables("SetTypeVirtualButton").Select(selectString)

        For Each row As DataRow In setTypeVirtualButtonRows
            ds.Tables("SetTypeVirtualButton").ImportRow(row)
        Next row

        'Add SetTypeVirtualButtonFeature********************************
        ds.Tables.Add(m_deviceDs.Tables("SetTypeVirtualButtonFeature").Clone)

        ' The third level is keyed on the virtual buttons just copied, giving features only for
        ' those buttons.
        selectString = String.Empty
        For Each row As DataRow In _
            ds.Tables("SetTypeVirtualButton").Rows
            selectString = selectString + _
                Unique.CAIRS.Common.Schema.SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID.ToString + "='" + _
                row.Item(Unique.CAIRS.Common.Schema.SetTypeVirtualButton.Fields.Guid.ToString).ToString + "' OR "

        Next row

        selectString = If(selectString = String.Empty, "1=0", Regex.Replace(selectString, " OR $", ""))

        Dim setTypeVirtualButtonFeatureRows As DataRow() _
            = m_deviceDs.Tables("SetTypeVirtualButtonFeature").Select(selectString)

        For Each row As DataRow In setTypeVirtualButtonFeatureRows
            ds.Tables("SetTypeVirtualButtonFeature").ImportRow(row)
        Next row
        Return ds
    End Function

    'Check for possible duplicate data in the import files
    Private Function isDuplicatesInImportTables(ByVal dsImport As System.Data.DataSet) As Boolean

        ' For each table except SetTypeImage and SetTypeVirtualButtonFeature, every distinct GUID
        ' is looked up with Select, and any GUID found more than once is reported with its count.
        ' A GUID present 3 times yields one line "found 3 times", because guidList stops it being
        ' reported again for later rows. Each table must have a "GUID" column, or row("GUID")
        ' throws.
        Dim isDupData As Boolean = False
        Dim tableName As String
        Dim guidList As New List(Of Guid)
        Dim foundRows As DataRow()
        Dim g As Guid
        Dim sti As New Schema.SetTypeImage
        Dim stvbf As New Schema.SetTypeVirtualButtonFeature
        Dim table As System.Data.DataTable

        m_strBuild = New StringBuilder("Duplicates in IMPORT files" + System.Environment.NewLine)

        For Each table In dsImport.Tables
            tableName = table.TableName
            'Skip these two, they have no duplicate data
            If tableName = sti.TableName OrElse tableName = stvbf.TableName Then
                Continue For
            End If

            ' Cleared per table, so the same guid in two different tables is not counted as a
            ' duplicate.
            guidList.Clear()
            For Each row As DataRow In table.Rows
                g = GuidHelper.ObjectToGuid(row("GUID"))

                If guidList.Contains(g) = False Then
                    foundRows = table.Select("GUID='" + g.ToString + "'")
                    If foundRows.Length > 1 Then
                        guidList.Add(g)
                        m_strBuild.Append(tableName + ": " + "GUID: " + g.ToString + " " + _
                            "found " + foundRows.Length.ToString + " times" + System.Environment.NewLine)
                        isDupData = True
                    End If
                End If
            Next
        Next
        Return isDupData
    End Function

    ''' <summary>
    ''' Any exception while building the subset, such as a table missing from the file, is shown as
    ''' a format error and stops the import. PreImportCheck must then pass before anything is sent.
    ''' </summary>
    Private Sub ImportDevices()
        Dim p_modelState As New Utilities.ModelState("SetTypeManagement.UPDATE.ImportDevices")
        Try
            p_modelState.HashTable.Add("DataSet", GetNewDataSetForImport)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, _
                New Exception("Import data not in the expected format", ex), _
                Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error)
            Exit Sub
        End Try

        If PreImportCheck(p_modelState) = False Then Exit Sub

        ImportData_DoImport(p_modelState, "Set Device")

    End Sub


    ''' <summary>
    ''' Binds the SetType table and inserts an unbound Boolean "Select" column at position 0, whose
    ''' header checkbox can toggle all rows. Every other column is made ActivateOnly, so the
    ''' checkbox is the only editable cell.
    ''' </summary>
    Private Sub LoadDevices(ByVal fileName As String)
        Dim newDS As DataSet = GetDataSetFromXML(fileName)

        m_deviceDs = newDS
        uGrid.DataSource = m_deviceDs
        uGrid.DataMember = "SetType"

        'Add a Selection column
        uGrid.Rows.Band.Columns.Insert(0, m_selectionCol)
        uGrid.Rows.Band.Columns(m_selectionCol).Header.CheckBoxVisibility = HeaderCheckBoxVisibility.Always
        uGrid.Rows.Band.Columns(m_selectionCol).Header.CheckBoxAlignment = HeaderCheckBoxAlignment.Default

        'Set up the first column to take updates that can
        'be stored in the DB Table
        Dim col = uGrid.Rows.Band.Columns(0)
        col.DefaultCellValue = False
        col.DataType = GetType(Boolean)

        ' Starts at 1 to leave the selection column at index 0 editable.
        Dim colCount As Integer = uGrid.Rows.Band.Columns.Count - 1
        For index As Integer = 1 To colCount
            uGrid.Rows.Band.Columns(index).CellActivation = Activation.ActivateOnly
        Next

        Dim gridDisplays As New Displays
        gridDisplays.SetExtendedProperties(m_deviceDs, uGrid, , _
                    m_deviceDs.Tables.IndexOf("SetType"), , , 0)

        '************************************************
        'Set up to look for matching Program Type in Table 
        '************************************************
        Dim st As New SetType
        ' An empty row filter keeps all rows; the Guid sort is what lets FindRows search by guid.
        m_dvSetType = New DataView(m_deviceDs.Tables(st.TableName), _
            "", st.Fn(SetType.Fields.Guid), DataViewRowState.CurrentRows)
        '************************************************
    End Sub

    ''' <summary>
    ''' Checks that every selected set type with a Base_Set_Type also has that base in the subset.
    ''' When the base is missing, it searches the full file to tell "not selected" apart from "not
    ''' in the file". All messages are collected and shown together, and the method returns False if
    ''' there are any.
    ''' </summary>
    Private Function PreImportCheck(ByVal p_modelState As Utilities.ModelState) As Boolean
        Dim st As New SetType
        Dim importTable As DataTable = _
            CType(p_modelState.HashTable("DataSet"), DataSet).Tables(st.TableName)

        Dim dvImportSetType As New DataView(importTable, _
            "", st.Fn(SetType.Fields.Guid), DataViewRowState.CurrentRows)

        Dim errString As New StringBuilder

        'Set relationships in the SetType table so that we can insert dependent rows in the order
        'of SetTypes that are defined as BaseTypes first

        Dim isRelError As Boolean = False
        Dim ex As Exception
        Try
            ' Relates Guid as parent to Base_Set_Type as child, so base types can be inserted
            ' before the set types built on them. If adding the relation throws, the flag stops
            ' SetParentRow from being attempted later.
            importTable.ParentRelations.Add( _
                    "FK_" + st.Fn(SetType.Fields.Base_Set_Type) + "_" + st.Fn(SetType.Fields.Guid), _
                        importTable.Columns(st.Fn(SetType.Fields.Guid)), _
                            importTable.Columns(st.Fn(SetType.Fields.Base_Set_Type)))
        Catch ex
            isRelError = True
        End Try

        Dim findIndex As Integer
        For Each dr As DataRow In importTable.Rows
            If dr.Item(st.Fn(SetType.Fields.Base_Set_Type)) Is DBNull.Value Then
                Continue For
            End If
            ' Find searches the Guid-sorted view of the subset and returns -1 when the base guid
            ' is absent.
            findIndex = dvImportSetType.Find(dr.Item(st.Fn(SetType.Fields.Base_Set_Type)))
            If findIndex = -1 Then
                'Check to see if this is caused by the selection of the BaseSet Level,
                'if so add a better message
                Dim foundRows As DataRowView() = m_dvSetType.FindRows(dr.Item(st.Fn(SetType.Fields.Base_Set_Type)))
                ' For example, set 'X' based on 'Y', where Y is in the file but unchecked, gives
                ' "Base Set Type 'Y' must be selected for the Set 'X'".
                If foundRows.Length > 0 Then
                    errString.Append("Base Set Type '" + Convert.ToString(foundRows(0).Item(st.Fn(SetType.Fields.Set_Type_Name))) + _
                                    "' must be selected for the Set '" + _
                                    Convert.ToString(dr.Item(st.Fn(SetType.Fields.Set_Type_Name))) + "'" + vbNewLine)
                Else
                    errString.Append("Referenced Base Set Type not found for the Set '" + _
                                             Convert.ToString(dr.Item(st.Fn(SetType.Fields.Set_Type_Name))) + "'" + vbNewLine)
                End If

            Else
                'Set ParentRow, must check for RelationError, will get a FK violation 
                'when setting the ParentRow
                If isRelError = False Then
                    ' Uses ParentRelations(0), taking the relation added above as the first parent
                    ' relation on this table.
                    dr.SetParentRow(dvImportSetType(findIndex).Row, importTable.ParentRelations(0))
                End If
            End If
        Next

        ' Any collected message blocks the import; the user must change the selection and press
        ' Import again.
        If errString.Length > 0 Then
            DisplayMessage.ShowMessage(Me, errString.ToString, "Unable to Import")
            Return False
        Else
            Return True
        End If

    End Function

#End Region


    '***************************************
    '*        IMPORT SOFTWARE
    '***************************************

#Region " Import Software "
    ''' <summary>
    ''' Sends all of m_softwareDs with no row selection; "Features" matches the combo item text.
    ''' </summary>
    Private Sub ImportSoftware()
        Dim p_modelState As New Utilities.ModelState("SwitchSoftwareManagement.UPDATE.ImportSoftware")

        p_modelState.HashTable.Add("DataSet", m_softwareDs)
        ImportData_DoImport(p_modelState, "Features")
    End Sub

    ''' <summary>
    ''' Errors are wrapped here, and wrapped again by SelectImportFile, which clears the grid and
    ''' shows them.
    ''' </summary>
    Private Sub LoadSoftware(ByVal fileName As String)
        Try
            Dim newDS As DataSet = GetDataSetFromXML(fileName)

            m_softwareDs = newDS
            uGrid.DataSource = m_softwareDs

            Dim gridDisplays As New Displays
            ' Unlike LoadDevices, this call uses only the defaults, with no band index or column
            ' offset.
            gridDisplays.SetExtendedProperties(m_softwareDs, uGrid)
        Catch ex As Exception
            Throw New Exception("Unable to load the import data", ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The item order fixes the meaning of SelectedIndex in SelectImportFile and btnImport_Click: 0
    ''' is set types, 1 is features and 2 is scripts.
    ''' </summary>
    Private Sub BuildImportOptions()
        cbxImportOpt.Items.AddRange(New System.Object() {"Set Types", "Features", "WOPR Scripts"})
    End Sub

    ''' <summary>
    ''' Left empty because data is loaded only when the user picks a file.
    ''' </summary>
    Public Overrides Sub LoadData()
    End Sub

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Controls whether the ActionBar and ViewChooser is shown
        SetActionsAndViews(True, True)

        ' Fills the combo in the constructor, so an option exists before the first file is chosen.
        BuildImportOptions()
    End Sub

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim securityGroup As Common.Actions.ActionSecurityGroup
        ' The security group is built on the SetDevice action for every import kind this form
        ' offers.
        securityGroup = New Common.Actions.ActionSecurityGroup(New Common.Actions.SetDevice)
        Return securityGroup
    End Function

    ''' <summary>
    ''' Replaces the grid with a new UniqueUltraGrid, so bands, layout and the inserted "Select"
    ''' column from a previous file do not carry over. Location, size, anchor and dock are saved
    ''' first and reapplied to the new control.
    ''' </summary>
    Private Sub ReloadGrid()
        'Save grid location and size
        Dim gridLocation As Point = uGrid.Location
        Dim gridSize As Size = uGrid.Size
        Dim anchorStyle As AnchorStyles = uGrid.Anchor
        Dim gridDockStyle As DockStyle = uGrid.Dock

        Me.uGrid.BeginInit()
        ' Removes the old grid from the fill panel by its Name key before disposing of it.
        FrmImportSetDevices_Fill_Panel.Controls.RemoveByKey(Me.uGrid.Name)
        Me.uGrid.Dispose()

        Me.uGrid = New UniqueUltraGrid
        uGrid.Location = gridLocation
        uGrid.Size = gridSize
        uGrid.Anchor = anchorStyle
        uGrid.Dock = gridDockStyle

        FrmImportSetDevices_Fill_Panel.Controls.Add(uGrid)
        uGrid.EndInit()
    End Sub

    Public Sub InitForm()
        SetDefaultActions()
    End Sub

#Region " Action Bar methods "
    ''' <summary>
    ''' Import is the only action on the action bar; it is enabled here and handled in DoAction.
    ''' </summary>
    Public Overrides Sub SetDefaultActions()
        SetAction("Import", True)
    End Sub

#End Region

#Region " View Chooser methods "

    ''' <summary>
    ''' Returns False because this form offers no views.
    ''' </summary>
    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        Return False
    End Function

#End Region

    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case "Import"
                ' Passes Nothing for sender and event args; btnImport_Click does not use them.
                btnImport_Click(Nothing, Nothing)
        End Select
    End Sub

#Region " Print methods "
    Public Overrides Function GetUltraGrid() As UltraGrid
        Return Nothing
    End Function

#End Region

    Public Overrides Function GetImageListForActionItems() As ImageList
        Return Nothing
    End Function

    ''' <summary>
    ''' Requires an import option before the file dialog opens. Cancelling the dialog leaves the
    ''' previous file and grid as they were. A failed load disables Import, clears the path and
    ''' unbinds the grid before rethrowing, and the outer catch shows the error.
    ''' </summary>
    Private Sub SelectImportFile()
        If cbxImportOpt.SelectedIndex = -1 Then
            DisplayMessage.ShowMessage(Me, _
                "Select an import option from the drop down list before selecting the file", _
                "Import option not selected", _
                 Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Stop)
            Exit Sub
        End If

        Try
            ' Create an instance of the open file dialog box.
            Using openFile As OpenFileDialog = New OpenFileDialog()

                ' Set filter options and filter index.
                Try
                    openFile.Title = "Open File Dialog"
                    openFile.Filter = "Xml files (*.xml)|*.xml"
                    openFile.FilterIndex = 1
                    openFile.Multiselect = False 'No multiple files allowed
                    openFile.RestoreDirectory = True 'Restore the folder last used
                Catch ex As Exception
                    Throw New Exception("Failed to set open file dialog properties.", ex)
                End Try

                ' Call the ShowDialog method to show the dialog box.
                Dim userClickedOK As Boolean = openFile.ShowDialog() = DialogResult.OK

                ' Process input if the user clicked OK.
                If Not userClickedOK Then
                    Return
                End If

                Try
                    btnImport.Enabled = True

                    DatabaseTextBox.Text = openFile.FileName

                    ' The grid is rebuilt before loading, so even a failed load leaves a fresh
                    ' grid.
                    ReloadGrid()

                    'Assume the import file is from the proper area, if not
                    'we will catch it in the dataset that is being imported

                    Select Case cbxImportOpt.SelectedIndex
                        Case 0
                            ' The path is read back from DatabaseTextBox, which was set from the
                            ' dialog just above.
                            Me.LoadDevices(DatabaseTextBox.Text)
                        Case 1
                            Me.LoadSoftware(DatabaseTextBox.Text)
                        Case 2
                            Me.LoadScripts(DatabaseTextBox.Text)
                    End Select

                Catch ex As Exception
                    ' Clearing DataSource makes btnImport_Click return early until a file loads
                    ' successfully.
                    btnImport.Enabled = False
                    DatabaseTextBox.Text = ""

                    uGrid.DataSource = Nothing
                    Throw New Exception("Unable to load the file for this import", ex)
                End Try
            End Using

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, , "")
        End Try
    End Sub


    Private Sub btnSelectImportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectImportFile.Click
        ' Row selectors are switched off on whichever grid exists afterwards, even if the dialog
        ' was cancelled.
        SelectImportFile()

        'Change default row selector
        uGrid.DisplayLayout.Override.RowSelectors = DefaultableBoolean.False

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' DataSource is Nothing before any load, after an option change and after a failed load.
        If uGrid.DataSource Is Nothing Then
            Exit Sub
        End If

        Try
            Select Case cbxImportOpt.SelectedIndex
                Case 0
                    ImportDevices()
                Case 1
                    ImportSoftware()
                Case 2
                    ImportScripts()
            End Select
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, , "")
        End Try
    End Sub
    Private Sub ShowImportResultsIfAvailable(ByVal p_modelState As Utilities.ModelState, ByVal inTestMode As Boolean)
        ' The results list opens only when the model state holds a "SecondaryDataset" entry;
        ' otherwise answering Yes does nothing.
        If ContainsTestResults(p_modelState) Then
            Dim title As String
            If inTestMode Then
                title = "Test Results"
            Else
                title = "Import Results"
            End If

            Dim genListMain As FrmGenericListMain
            genListMain = New FrmGenericListMain( _
                    CType(Nothing, FrmGenericEditMain.Callback), _
                    New ControlUtilities.UltraToolbar.ToolHelper( _
                        title, 0), Nothing)

            ' The title only distinguishes a test run from a real import; the data shown is the
            ' same key either way.
            genListMain.ShowForm(DirectCast(p_modelState.HashTable("SecondaryDataset"), DataSet))

        End If
    End Sub

    Private Function ContainsTestResults(ByVal p_modelState As Utilities.ModelState) As Boolean
        Return p_modelState.HashTable.Contains("SecondaryDataset")
    End Function

    ''' <summary>
    ''' Runs the action named in the ModelState. In DebugMode it sets the "DebugMode" flag and, if
    ''' the user agrees, the "TestOnly" flag. Outside DebugMode, inTestMode stays False. Both
    ''' success and failure ask whether to show the log, and only Yes opens it.
    ''' </summary>
    Private Sub ImportData_DoImport(ByVal p_modelState As Utilities.ModelState, ByVal typeOfData As String)
        Dim inTestMode As Boolean = False

        If DebugMode Then
            p_modelState.HashTable("DebugMode") = True
            If DisplayMessage.ShowMessage("This import can be tested " & _
                "before the actual import to see what changes will be made." & _
                vbNewLine & vbNewLine & _
                "Perform a test?  (Click No to perform the actual import.)", _
                MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                inTestMode = True
                p_modelState.HashTable("TestOnly") = True
            End If
        End If

        Dim commandResponse As DialogResult = DialogResult.Cancel
        Try
            ' Any exception from the transfer is turned into the "failed" prompt rather than being
            ' passed to the caller.
            WinController.TransferControl(p_modelState)

            commandResponse = DisplayMessage.Show(If(inTestMode, "The test has completed.", typeOfData + " import completed successfully.") + _
                                               "  Would you like to see the import log technical details?", _
                                               "Results", _
                                               MessageBoxButtons.YesNo, _
                                               MessageBoxIcon.Question)

        Catch ex As Exception
            Dim msg As String = (If(inTestMode, "The test failed.", "The import failed.")) + _
                           "  Would you like to see the import log technical details?"
            ' The ShowErrorForm answer replaces the Cancel default, so Yes here also shows results
            ' if a secondary dataset was stored before the failure.
            commandResponse = DisplayMessage.ShowErrorForm(Me, _
                New ApplicationException(msg, ex), _
                Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.YesNoCancel, _
                Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error)
        End Try

        If commandResponse = Windows.Forms.DialogResult.Yes Then
            ShowImportResultsIfAvailable(p_modelState, inTestMode)
        End If

    End Sub

    ''' <summary>
    ''' Changing the option unbinds the grid, so btnImport_Click will not send data loaded for a
    ''' different kind.
    ''' </summary>
    Private Sub cbxImportOpt_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxImportOpt.SelectedValueChanged
        'Reset to No Data
        DatabaseTextBox.Text = ""
        uGrid.DataSource = Nothing

    End Sub
    ''' <summary>
    ''' Only an XmlException from ReadXml triggers the binary fallback; other errors, such as a
    ''' missing file, propagate to SelectImportFile. After a fallback load the user may save a plain
    ''' XML copy.
    ''' </summary>
    Private Function GetDataSetFromXML(ByVal p_fileName As String) As DataSet
        Dim ds As DataSet

        Try
            ds = GetDataSetFromXML_PlainTextFormat(p_fileName)
        Catch ex As XmlException
            ds = GetDataSetFromXML_SerializedStreamFormat(p_fileName)
            Dim resp As DialogResult = DisplayMessage.ShowMessage(Me, "Would you like to convert the old serialized XML format to the new plain text XML format ?", "Convert old Serialized XML format to new Plain Text XML format", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Question, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.YesNoCancel)
            If resp = DialogResult.Yes Then
                WriteDSToPlainXML(ds, p_fileName)
            End If
        End Try
        Return ds
    End Function

    Private Function GetDataSetFromXML_PlainTextFormat(ByVal p_fileName As String) As DataSet
        Dim ds As New DataSet
        ds.ReadXml(p_fileName)
        Return ds
    End Function
    Private Function GetDataSetFromXML_SerializedStreamFormat(ByVal p_fileName As String) As DataSet
        Dim fs As New FileStream(p_fileName, FileMode.Open, FileAccess.Read)
        ' VB array bounds are inclusive, so the buffer has one more element than the file has
        ' bytes.
        Dim by(CInt(fs.Length)) As Byte
        fs.Read(by, 0, by.Length)
        fs.Close()
        Dim s As New Unique.Utilities.Serialize
        ' Deserializes with a binder built from the DataSet type, and casts the result to DataSet.
        Dim ds As DataSet = CType(s.DeserializeBinary(by, New Unique.Utilities.AllowedTypesBinder(GetType(DataSet))), DataSet)
        Return ds
    End Function
    ''' <summary>
    ''' Offers a save dialog prefilled with the original path. If writing fails, the user may retry,
    ''' and each retry calls this method again until the user declines.
    ''' </summary>
    Private Sub WriteDSToPlainXML(ByVal ds As DataSet, ByVal p_fileName As String)
        Try
            Dim dg As New SaveFileDialog
            With dg
                .FileName = p_fileName
                .Filter = "XML File|*.xml|All Files|*.*"
                .Title = "Save plain text XML file to ..."
                If .ShowDialog = DialogResult.OK Then
                    FrmSetExportMenu.WriteDSToPlainTextXMLFormat(ds, .FileName)
                End If
            End With
        Catch ex As Exception
            If DisplayMessage.ShowErrorForm(Me, New Exception("Error while trying to convert to the plain text XML format. Do you want to try again ?", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.YesNoCancel, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error) = DialogResult.Yes Then
                WriteDSToPlainXML(ds, p_fileName)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Key of the unbound checkbox column; it is inserted in LoadDevices and read in
    ''' GetNewDataSetForImport.
    ''' </summary>
    Private Const m_selectionCol As String = "Select"

End Class
