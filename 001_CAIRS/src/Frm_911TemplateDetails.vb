' Edits one 911 interface template record and generates the interface file from it. The base form
' runs the Interface911 insert, select and update procedures for the details grid, while a tree
' grid holds the template's number plans, loaded by the template's GUID. After loading, defaults
' are filled in and the detail columns are shown, hidden, cleared or defaulted according to the
' selected 911 format; changing the format cell repeats that filtering. CreateInterface locks the
' parent window's ribbon, asks about overwriting an existing output file, then runs
' Create911Interface in the background; AfterInterfaceCreated unlocks the ribbon when that command
' ends.
Option Explicit On
Option Strict On
Option Infer Off

Imports Unique.Framework.SystemSetting
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CoreBase.Root.CoreData
Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.DTO.Table

Partial Public Class Frm_911TemplateDetails
    Inherits FrmGenericEditDetails
    ''' <summary>
    ''' GUID of the template being edited, kept from load so the number plan grid and its row
    ''' factory work on the same record.
    ''' </summary>
    Private m_Template911GUID As Guid
    Private Enum enum_NENA_Header_Size
        e911_NENA_Header_CompanyName_Size = 50
        e911_NENA_Header_State_Size = 2
        e911_NENA_Header_ExtractDate_Size = 6
        e911_NENA_Header_CountyID_Size = 4
        e911_NENA_Header_CycleCounter_Size = 6
    End Enum
    Dim WithEvents coreCmd As Create911Interface
    ''' <summary>
    ''' Parent window whose ribbon CreateInterface locked, kept so AfterInterfaceCreated can unlock
    ''' it even after this form is disposed and MdiParent can no longer be read.
    ''' </summary>
    Private m_RibbonOwner As Frm_911TemplateMain

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New("Interface911.INSERT.BEGIN", _
                   "Interface911.INSERT", _
                   "Interface911.SELECT", _
                   "Interface911.UPDATE", _
                   deleteFunction, False)
        Me.InitializeComponent()
        Me.amcDetails = Me.amcSubFormDerived
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    Private m_treeController As UniqueGridTreeController

    Private m_bandPathRange As ZenleMexBand

    ''' <summary>
    ''' Runs after the base class has loaded the detail row. Builds the number plan tree for this
    ''' template, then sets defaults: the precise transaction code is "2", the extract date is today
    ''' as two-digit month, day and year, and CreateByHand is False. Then it applies the format's
    ''' column rules and returns whether the number plan load succeeded.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        m_Template911GUID = detailRecordGuid

        'Set up the grid that holds the number plans
        m_treeController = New UniqueGridTreeController(Me.gcPickList.UltraGrid, _
            New TemplatesBandManager(m_Template911GUID))

        With m_treeController.PrimaryBand
            .BandCaption = "Number Plans"
        End With

        ' Load on demand is off, so LoadData fetches every number plan row in one call.
        m_treeController.UseLoadOnDemand = False
        m_treeController.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle

        'Now, set up the properties for the search control'
        Me.gscPickList.BannerImage = My.Resources.Images.Sync_Get_Ports_32
        Me.gscPickList.BannerLabelText = "Number Plans"

        Me.gscPickList.InitControl(Me.gcPickList, "", False, True)

        Dim sucess As Boolean = m_treeController.LoadData(m_Template911GUID) 'Loads '

        Me.amcDetails.CurrentFieldValue(Schema.Interface911.Fields.PRECISE_TRANS_CODE.ToString, False, True, False) = "2"

        Me.amcDetails.CurrentFieldValue(Schema.Interface911.Fields.Extract_Date.ToString, False, True, False) = Format(Now, "MMddyy")

        Me.amcDetails.CurrentFieldValue(Schema.Interface911.Fields.CreateByHand.ToString, False, True, False) = False
        Dim templateFormat As Template911.Format911
        ' A new template has no format yet (empty): it reads as the enum's zero value, as the main window reads an empty input source.
        templateFormat = CType(ConvHelper.TryByte(Me.amcDetails.CurrentFieldValue(Schema.Interface911.Fields.Format_911.ToString, True, False, False), 0), Template911.Format911)
        FilterTemplateColumn(templateFormat)

        ' Removing before adding leaves exactly one subscription per event if this load runs more
        ' than once on the same form.
        RemoveHandler amcDetails.TheGrid.DoubleClickCell, AddressOf TemplateCellClicked
        RemoveHandler amcDetails.TheGrid.AfterCellUpdate, AddressOf TemplateCellUpdated
        AddHandler amcDetails.TheGrid.DoubleClickCell, AddressOf TemplateCellClicked
        AddHandler amcDetails.TheGrid.AfterCellUpdate, AddressOf TemplateCellUpdated

        Return sucess 'Returns the success status of the data load

    End Function

    ''' <summary>
    ''' Applies the format's UI rules to each cell of the detail row. A cell whose column key is not
    ''' in the format's dictionary is left unchanged. For a listed column, the column's Hidden flag
    ''' is copied from the rule, ForceToNull clears any value to DBNull, and a non-Nothing
    ''' DefaultValue is written only when the cell's text is empty, so values the user typed survive
    ''' a format change.
    ''' </summary>
    Private Sub FilterTemplateColumn(ByVal formatType As Template911.Format911)
        Dim dict As Unique.Framework.SystemSetting.Data.Interface911.FormatInterface911Values = Unique.Framework.SystemSetting.Data.Interface911.FormatManager.GetInterface911UIProperties(formatType)

        Dim enumerator As CellEnumerator = Me.amcDetails.GridRow.Cells.GetEnumerator
        Do While enumerator.MoveNext
            Dim item As UltraGridCell = enumerator.Current
            Dim udefault As Unique.Framework.SystemSetting.Data.Interface911.UIDefault = Nothing
            If (dict.TryGetValue(item.Column.Key, udefault) = False) Then
            Else
                item.Column.Hidden = udefault.Hidden
                If (udefault.ForceToNull AndAlso (item.Value IsNot DBNull.Value)) Then
                    item.Value = DBNull.Value
                End If
                If (udefault.DefaultValue IsNot Nothing) Then
                    If String.IsNullOrEmpty(StringManip.ObjectToString(item.Value)) Then
                        item.Value = udefault.DefaultValue
                    End If
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Handles edits in the detail grid. An invalid email is reported and cleared; setting the cell
    ''' to DBNull raises this event again, and the DBNull test stops that second pass from
    ''' validating. A new Format_911 value reapplies the column rules and enables the ColumnMapping
    ''' tool only when that format has a column mapping.
    ''' </summary>
    Private Sub TemplateCellUpdated(ByVal sender As Object, ByVal e As CellEventArgs)
        If (e.Cell.Column.Key = Schema.Interface911.Fields.Email_Address.ToString) AndAlso (e.Cell.Value IsNot DBNull.Value) Then
            If (StringManip.ValidateEmailAddress(e.Cell.Value.ToString) = False) Then
                MsgBox("Email entered is invalid")
                e.Cell.Value = DBNull.Value
            End If
        End If
        If (e.Cell.Column.Key = Schema.Interface911.Fields.Format_911.ToString) Then
            Dim format As Template911.Format911 = CType(e.Cell.Value, Template911.Format911)
            FilterTemplateColumn(format)
            Dim helper As Unique.Framework.SystemSetting.Data.Interface911.IFormatManager = Unique.Framework.SystemSetting.Data.Interface911.FormatManager.GetFormat(format)
            Me.ParentToolbar.ToolHelper("Show").Tools.Item("ColumnMapping").SharedProps.Enabled = helper.HasColumnMapping
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the Path cell opens a folder browser and stores the chosen folder with a
    ''' trailing backslash. For example "C:\Data" has length 7 and ":\" at position 2, so 2 &lt; 6
    ''' and it becomes "C:\Data\"; the root "C:\" has length 3, 2 &lt; 2 fails, and it is stored
    ''' unchanged.
    ''' </summary>
    Private Sub TemplateCellClicked(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs)
        If (e.Cell.Column.Key = Schema.Interface911.Fields.Path.ToString) Then
            Dim location As New FrmGenericBrowseForFolder
            location.ShowIt("Select location for interface...")
            Dim directory As String = location.Directory
            Dim num As Integer = Len(directory)
            If (InStr(directory, ":\") < (num - 1)) Then
                directory = (directory & "\")
            End If
            Me.amcDetails.CurrentFieldValue(Schema.Interface911.Fields.Path.ToString, False, True, False) = directory
        End If
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' Either the template row or any number plan row being edited counts as unsaved work.
            Return Me.amcDetails.HasChanges OrElse Me.m_treeController.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Runs after the template row is saved, so the number plans are saved second and their result
    ''' becomes the save result.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        '' fix for saving see CAIRS-1418. 
        Me.m_treeController.PrimaryBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("LogAction", False, DbType.Boolean, False))

        Return m_treeController.SaveData()

    End Function

    ''' <summary>
    ''' Generates the file for the first row of the details data, using tblColMap for column
    ''' mapping. The ribbon stays locked from here until the background command ends; each early
    ''' exit unlocks it itself.
    ''' </summary>
    Public Sub CreateInterface(ByVal tblColMap As DataTable)
        Dim main As Frm_911TemplateMain = CType(Me.MdiParent, Frm_911TemplateMain)
        main.IsRibbonLocked = True
        m_RibbonOwner = main
        Dim helper As New Unique.Framework.SystemSetting.Data.Interface911.Interface911FieldHelper(Me.amcDetails.DisplayData)
        ' With no row to read there is nothing to generate, so the ribbon is unlocked before the
        ' exception propagates.
        If (helper.SetCurrentRowToFirstRow = False) Then
            main.IsRibbonLocked = False
            Throw New ApplicationException("There is no template available to run the 911 interface from.")
        End If
        Dim executionManager As Unique.Framework.SystemSetting.Data.Interface911.ExecutionManager = Unique.Framework.SystemSetting.Data.Interface911.FormatManager.GetExecutionManager(helper)
        ' A True result means the target file already exists. Yes continues and overwrites, No
        ' unlocks and throws, Cancel unlocks and returns quietly.
        If executionManager.Prevalidate() Then
            Dim msg As String = "The file, " + executionManager.m_interfaceFileName + " already exists.  Overwrite the file?"
            Dim result As DialogResult = DisplayMessage.Show(msg, "Overwrite prompt.", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If (result = DialogResult.No) Then
                main.IsRibbonLocked = False
                Throw (New ApplicationException("File already exists.  The file must be moved or deleted or a new path or file name must be chosen."))
            ElseIf (result = DialogResult.Cancel) Then
                main.IsRibbonLocked = False
                Return
            End If
        End If

        ' The number plan rows are taken from the DataSet stored in the band's initial model state
        ' under "DataSet", not from what the grid shows.
        Dim dsInterface911_TempDialPlan As DataSet = CType(Me.m_treeController.PrimaryBand.InitialModelState.HashTable("DataSet"), DataSet)

        Me.coreCmd = New Create911Interface(executionManager, tblColMap, dsInterface911_TempDialPlan)
        ' Generation cannot be cancelled once started, so the ended event is the only path that
        ' unlocks the ribbon.
        Me.coreCmd.CanCancel = False
        UIHelper.CoreExecutionManager.RunCommandWithNotification(Me.coreCmd)

    End Sub

    Private _CheckFileExist As EventHandler

    ''' <summary>
    ''' Holds one handler only: adding replaces any earlier handler, and removing clears the slot
    ''' whatever handler is passed.
    ''' </summary>
    Public Custom Event CheckFileExist As EventHandler
        AddHandler(ByVal value As EventHandler)
            _CheckFileExist = value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            _CheckFileExist = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            If _CheckFileExist IsNot Nothing Then
                _CheckFileExist.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Detaches the grid handlers added on load before the base class releases its references.
    ''' </summary>
    Protected Overrides Sub NullifyReferencesOnDispose()
        RemoveHandler amcDetails.TheGrid.DoubleClickCell, AddressOf TemplateCellClicked
        RemoveHandler amcDetails.TheGrid.AfterCellUpdate, AddressOf TemplateCellUpdated

        MyBase.NullifyReferencesOnDispose()
    End Sub

    ''' <summary>
    ''' The ribbon is unlocked whether generation succeeded or failed, even if this form has been
    ''' closed. The parent's callback and the success message run only when the command's model state
    ''' holds no exception.
    ''' </summary>
    Private Sub AfterInterfaceCreated(sender As Object, e As Events.TransferEventArgs) Handles coreCmd.AsyncCommandEnded
        If (Not Me.IsDisposed) Then
            If (e.TransferCommand.ModelState.Exception Is Nothing) Then
                CType(Me.MdiParent, Frm_911TemplateMain).DoCallBack()
                DisplayMessage.ShowMessage(Me, "911 Interface successfully generated.", "Completed Succesfully", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            End If
        End If
        If (m_RibbonOwner IsNot Nothing) Then
            m_RibbonOwner.IsRibbonLocked = False
        End If
    End Sub

    ''' <summary>
    ''' Band manager for the number plan grid. Rows are loaded with Interface911.LIST.LOADDIALPLAN
    ''' and saved with Interface911.UPDATE; the other action slots are Nothing.
    ''' </summary>
    Private Class TemplatesBandManager
        Inherits CAIRS.ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager

        Public Sub New(p_Interface911Guid As Guid)
            MyBase.New(MyActionSet, _
                        New TemplatesRowFactory(p_Interface911Guid))
        End Sub

        Private Shared Function MyActionSet() As CAIRS.ControlUtilities.Generic.UniqueActionSet
            Return New CAIRS.ControlUtilities.Generic.UniqueActionSet("Interface911.LIST.LOADDIALPLAN",
                Nothing, Nothing, "Interface911.UPDATE", Nothing, Nothing)
        End Function

        Private Class TemplatesRowFactory
            Inherits CAIRS.ControlUtilities.GridTreeController.UniqueRowManagerFactory

            Private m_Interface911Guid As Guid

            Public Sub New(p_Interface911Guid As Guid)
                m_Interface911Guid = p_Interface911Guid
            End Sub

        End Class

    End Class

    ''' <summary>
    ''' Background command that builds the interface file. It runs asynchronously through the core
    ''' execution manager, and its end is reported to the form through AsyncCommandEnded.
    ''' </summary>
    Private Class Create911Interface
        Inherits CommandBase
        Dim tblColMap As DataTable
        Dim dsInterface911_TempDialPlan As DataSet
        Dim ExecutionManager As Unique.Framework.SystemSetting.Data.Interface911.ExecutionManager

        Public Sub New(p_createManager As Unique.Framework.SystemSetting.Data.Interface911.ExecutionManager, p_tblColMap As DataTable, p_dsInterface911_TempDialPlan As DataSet)
            Me.ExecutionManager = p_createManager
            Me.tblColMap = p_tblColMap
            Me.dsInterface911_TempDialPlan = p_dsInterface911_TempDialPlan
        End Sub

        Public Overrides ReadOnly Property ActionKey As String
            Get
                Return "(Generate 911 Interface)"
            End Get
        End Property

        Protected Overrides Sub DoDispose()
        End Sub

        Public Overrides ReadOnly Property FriendlyDisplayProgressText As String
            Get
                Return "911 Interface"
            End Get
        End Property

        ''' <summary>
        ''' Reports progress at 0, 50, 90 and 100 percent. It builds a model state from the number
        ''' plan DataSet and column map, sends it to the server with SkipLogDetails set, writes the
        ''' file from that state, and sends the last generated state back only when the format
        ''' supports the change option.
        ''' </summary>
        Protected Overrides Sub PerformActionNow_RunCommand()
            OnProgressChanged(0, "Retrieving data from the server...", True)
            Dim mstate As ModelState = ExecutionManager.Create911Interface_CreateModelState(Me.dsInterface911_TempDialPlan, Me.tblColMap)
            mstate.HashTable("SkipLogDetails") = True
            WinController.TransferControl(mstate)


            OnProgressChanged(50, "Generating 911 Interface...", True)
            ExecutionManager.Create911File(mstate)

            OnProgressChanged(90, "Finalizing...", True)
            If ExecutionManager.Format.SupportsChangeOption = True Then
                Dim lastState As ModelState = ExecutionManager.GetLastGeneratedModelState()
                WinController.TransferControl(lastState)
            End If

            OnProgressChanged(100, "Completed.", True)
        End Sub

    End Class
End Class
