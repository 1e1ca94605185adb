' Collects switch scripts and their parameters into one two-band grid. AddScriptToCollection asks
' the controller for a batch of script data and marks every row with a new request id and the
' button number and type. It then links the main and parameter tables on that id. The first batch
' becomes the grid's data source, and later batches are merged into it. Initialize binds an
' existing dataset instead, and both paths call LoadSetScriptParams_HideColumns. When a Schedule
' cell is edited, the new value is copied down to the rows below it.
Imports Unique.Utilities
Imports Unique.Utilities.Display
Imports Unique.DTO.Table
Imports Unique.DTO
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Menu

Public Class ScriptParameters

    Private m_scriptParams As DataSet
    Private m_record As DataSet
    ''' <summary>
    ''' Both start at -1 until a caller sets them through DirectoryLineIndex or SetButtonIndex.
    ''' </summary>
    Private m_dirLineRowIndex As Integer = -1
    Private m_buttonRowIndex As Integer = -1

    ''' <summary>
    ''' Raised once per AddScriptToCollection call made with loadKnown False, after that batch is in
    ''' the grid's dataset.
    ''' </summary>
    Public Event ScriptLoaded(ByVal sender As Object, ByVal e As ScriptLoadedEventArgs)

    Private Const SELECT_COLUMN As String = "Select"
    Dim m_dsScriptsDs As New DataSet
    Dim m_switchGuid As Guid
    Dim m_setCategory As Integer
    Dim DD_PREFIX As String = "DropDown_"
    Dim m_scriptStuffDs As DataSet
    Dim m_isExt As Boolean
    Dim m_dsLookupTables As DataSet
    ''' <summary>
    ''' Backing store of ScriptsAndParams. It is Nothing until the first batch or Initialize, and
    ''' later batches are merged into it.
    ''' </summary>
    Dim m_scriptDs As DataSet

    Dim m_confSet As ConfiguredSetDevice
    Dim m_dirLineRow As DataRow

    Dim m_spdMemGuid As Guid
    Dim m_selectedRow As Integer = 0

    Private m_dtPicker As ControlUtilities.DateTimePickerDropDown

    ''' <summary>
    ''' Set while AfterCellUpdate writes Schedule cells itself, so those writes do not start the
    ''' copy-down again.
    ''' </summary>
    Private m_programmableChange As Boolean = False

    ''' <summary>
    ''' Fills currState's HashTable with the lookup keys and hands it to WinController, then reads
    ''' the resulting dataset back from the same HashTable under "ScriptStuff". If the controller
    ''' throws, a message is shown and nothing changes. If it returns no dataset, the method returns
    ''' silently.
    ''' </summary>
    Public Sub AddScriptToCollection(ByVal tableName As String, ByVal rowState As SwitchScriptTableAssoc.DataRowState, ByVal switchGuid As Guid, _
                                     ByVal setCategory As Integer, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal relatedTableName As String, _
                                     ByVal relatedFieldName As String, ByVal loadKnown As Boolean, Optional ByVal searchItem As Item = Nothing, Optional ByVal selectedRowInx As Integer = 0)

        ' Stored before any early return, so it is kept even when no script is found.
        m_selectedRow = selectedRowInx

        Dim currState As New ModelState("SetManagement.LIST.GETSCRIPTPARAMS")
        currState.HashTable.Add("SwitchGUID", switchGuid)
        currState.HashTable.Add("ScriptType", setCategory)
        currState.HashTable.Add("RowState", rowState)
        currState.HashTable.Add("ScriptTableAssoc", tableName)
        currState.HashTable.Add("CairsRelatedTable", relatedTableName)
        currState.HashTable.Add("CairsRelatedField", relatedFieldName)
        currState.HashTable.Add("SearchItem", searchItem)

        Try
            WinController.TransferControl(currState)
        Catch ex As Exception
            DisplayMessage.Show("A script could not be found to associate to this action", My.Resources.Messages.ErrorMessageTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Dim scriptStuff As DataSet = CType(currState.HashTable("ScriptStuff"), DataSet)
        If scriptStuff Is Nothing Then
            Return
        End If

        ' Visible parameters get " *" added to their label, so "Port" becomes "Port *". Hidden
        ' ones keep their label. CBool throws if IsHidden holds DBNull.
        For Each drParam As DataRow In scriptStuff.Tables("SwitchScriptParameter").Rows
            If Not CBool(drParam.Item(SwitchScriptParameter.Fields.IsHidden.ToString)) Then
                drParam.Item(SwitchScriptParameter.Fields.Label.ToString) = String.Concat(drParam.Item(SwitchScriptParameter.Fields.Label.ToString).ToString, " *")
            End If
        Next

        ' Added to every table of the batch before the relation below, because the relation needs
        ' RequestId on both tables. The two button columns have no type given, so they default to
        ' String and button 3 is stored as "3".
        For Each dt As DataTable In scriptStuff.Tables
            dt.Columns.Add("RequestId", GetType(Guid))
            dt.Columns.Add("RequestBtnNumber")
            dt.Columns.Add("RequestBtnType")
        Next

        'Setup relation so the grid will work
        scriptStuff.Tables("SwitchScriptMain").Columns.Add("Schedule", GetType(DateTime))
        ' This parent/child relation is what turns the flat tables into band 0 (SwitchScriptMain)
        ' and band 1 (SwitchScriptParameter) in the grid.
        scriptStuff.Relations.Add("RequestIDRelate", scriptStuff.Tables("SwitchScriptMain").Columns("RequestId"), scriptStuff.Tables("SwitchScriptParameter").Columns("RequestId"))

        If Not scriptStuff Is Nothing Then
            ' One Guid is shared by every row of this batch, so the batch can still be told apart
            ' after it is merged with earlier ones.
            Dim reqId As Guid = Guid.NewGuid
            For Each dt As DataTable In scriptStuff.Tables
                For Each dr As DataRow In dt.Rows
                    dr.Item("RequestId") = reqId
                    dr.Item("RequestBtnNumber") = btnNumber
                    dr.Item("RequestBtnType") = CInt(btnType)
                Next
            Next
            ' Only the first batch is copied and accepted, so its rows start out Unchanged. Later
            ' batches go through Merge and pick up the Value column and read-only settings from
            ' this first copy.
            If m_scriptDs Is Nothing Then
                'Make a copy of the ds and accept changes
                m_scriptDs = scriptStuff.Copy
                m_scriptDs.AcceptChanges()

                'make all columns readonly except for Schedule
                For Each dr As DataColumn In m_scriptDs.Tables("SwitchScriptMain").Columns
                    If (dr.ColumnName = "Schedule") Then
                    Else
                        dr.ReadOnly = True
                    End If
                Next

                ' Holds what the user enters for each parameter. LoadSetScriptParams_HideColumns
                ' makes it edit on click.
                Dim dcValCln As New DataColumn("Value", GetType(String))
                m_scriptDs.Tables("SwitchScriptParameter").Columns.Add(dcValCln)

                Me.ScriptsAndParams = m_scriptDs
                ScriptParametersGrid.DataSource = ScriptsAndParams
                Me.LoadSetScriptParams_HideColumns()
            Else
                m_scriptDs.Merge(scriptStuff)
            End If

            ' The batch's rows already live in m_scriptDs, either through Copy or Merge, so the
            ' batch itself can be released.
            scriptStuff.Dispose()

            Dim switchArgIndex As New SwitchArgumentIndex(Record)

            ' ScriptLoaded fires only when loadKnown is False, and it carries the same reqId
            ' written to the rows.
            If loadKnown Then
            Else
                RaiseEvent ScriptLoaded(Me, New ScriptLoadedEventArgs(reqId, btnNumber, btnType))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the given dataset directly, without copying it. It must already have the Schedule,
    ''' Value and Request* columns, because LoadSetScriptParams_HideColumns looks them up by name.
    ''' Unlike the AddScriptToCollection path, rows may be deleted here.
    ''' </summary>
    Public Sub Initialize(ByVal record As DataSet)

        Me.ScriptsAndParams = record
        ScriptParametersGrid.DataSource = ScriptsAndParams
        Me.LoadSetScriptParams_HideColumns()
        Me.ScriptParametersGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
    End Sub

    ''' <summary>
    ''' Expects band 0 to be the main table and band 1 the parameter table. Any column named here
    ''' that is missing throws, except LookupFieldList, which is checked with Exists first. Key and
    ''' tracking columns are hidden. Schedule and Value go into edit mode on click, while clicking a
    ''' Label selects the whole row.
    ''' </summary>
    Private Sub LoadSetScriptParams_HideColumns()

        Dim scriptMainBand As Infragistics.Win.UltraWinGrid.UltraGridBand = ScriptParametersGrid.DisplayLayout.Bands(0)
        scriptMainBand.Columns(SwitchScriptMain.Fields.RequestId.ToString).Hidden = True
        scriptMainBand.Columns(SwitchScriptMain.Fields.ScriptTypeGuid.ToString).Hidden = True
        scriptMainBand.Columns(SwitchScriptMain.Fields.ScriptId.ToString).Hidden = True
        scriptMainBand.Columns(SwitchScriptMain.Fields.IsExtension.ToString).Hidden = True

        scriptMainBand.Columns("RequestId").Hidden = True
        scriptMainBand.Columns("RequestBtnNumber").Hidden = True
        scriptMainBand.Columns("RequestBtnType").Hidden = True

        scriptMainBand.Columns("Schedule").CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        scriptMainBand.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        scriptMainBand = Nothing

        Dim scriptParamBand As Infragistics.Win.UltraWinGrid.UltraGridBand = ScriptParametersGrid.DisplayLayout.Bands(1)
        scriptParamBand.Columns(SwitchScriptParameter.Fields.ParamId.ToString).Hidden = True
        scriptParamBand.Columns(SwitchScriptParameter.Fields.IsHidden.ToString).Hidden = True
        scriptParamBand.Columns(SwitchScriptParameter.Fields.LookupTable.ToString).Hidden = True
        scriptParamBand.Columns(SwitchScriptParameter.Fields.CairsRelatedField.ToString).Hidden = True
        scriptParamBand.Columns(SwitchScriptParameter.Fields.IsChanged.ToString).Hidden = True
        scriptParamBand.Columns(SwitchScriptParameter.Fields.CairsRelatedTable.ToString).Hidden = True
        scriptParamBand.Columns(SwitchScriptParameter.Fields.ParamType.ToString).Hidden = True
        If scriptParamBand.Columns.Exists(SwitchScriptParameter.Fields.LookupFieldList.ToString) Then
            scriptParamBand.Columns(SwitchScriptParameter.Fields.LookupFieldList.ToString).Hidden = True
        End If
        scriptParamBand.Columns("RequestId").Hidden = True
        scriptParamBand.Columns("RequestBtnNumber").Hidden = True
        scriptParamBand.Columns("RequestBtnType").Hidden = True

        scriptParamBand.Columns("Value").CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        scriptParamBand.Columns(SwitchScriptParameter.Fields.Label.ToString()).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        scriptParamBand.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True

        scriptParamBand = Nothing
    End Sub

    Private Sub ScriptParametersGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ScriptParametersGrid.InitializeLayout
        Displays.ApplyStandardGridAppearance(ScriptParametersGrid, False)

        ScriptParametersGrid.Rows.Band.Columns("Schedule").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DateTime
        ' The minimum is the moment the layout initializes, so the editor refuses times earlier
        ' than that.
        ScriptParametersGrid.Rows.Band.Columns("Schedule").MinValue = DateTime.Now
    End Sub

    ''' <summary>
    ''' Copies an edited Schedule value to every later top-level row. For example, with 4 rows,
    ''' editing row 1 sets rows 2 and 3, while editing row 3 (3 + 1 = 4) changes nothing. The
    ''' Finally block clears the guard flag even on that early Return.
    ''' </summary>
    Private Sub ScriptParametersGrid_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles ScriptParametersGrid.AfterCellUpdate

        If m_programmableChange Then
            Return
        End If

        m_programmableChange = True

        Try

            If e.Cell.Column.Key = "Schedule" Then
                Dim cellRowIndex As Integer = e.Cell.Row.Index
                Dim cellRowCount = ScriptParametersGrid.Rows.Count
                If (cellRowIndex + 1 = cellRowCount) Then
                    Return
                End If

                For j As Integer = cellRowIndex + 1 To cellRowCount - 1
                    ScriptParametersGrid.Rows(j).Cells("Schedule").Value = e.Cell.Value
                Next
                ' Puts focus back on the edited cell after the rows below have been written.
                ScriptParametersGrid.ActiveCell = e.Cell
            End If

        Finally
            m_programmableChange = False
        End Try
    End Sub

#Region "Public Properties"

    Public Property SpeedDialMemberGuid() As Guid
        Get
            Return m_spdMemGuid
        End Get
        Set(ByVal Value As Guid)
            m_spdMemGuid = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this replaces the dataset that later AddScriptToCollection calls merge into.
    ''' </summary>
    Friend Property ScriptsAndParams() As DataSet
        Get
            Return m_scriptDs
        End Get
        Set(ByVal Value As DataSet)
            m_scriptDs = Value
        End Set
    End Property

    Public Property DirectoryLineIndex() As Integer
        Get
            Return Me.m_dirLineRowIndex
        End Get
        Set(ByVal Value As Integer)
            m_dirLineRowIndex = Value
        End Set
    End Property

    Public Property SetButtonIndex() As Integer
        Get
            Return Me.m_buttonRowIndex
        End Get
        Set(ByVal Value As Integer)
            m_buttonRowIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Each AddScriptToCollection call passes this to a new SwitchArgumentIndex.
    ''' </summary>
    Public Property Record() As DataSet
        Get
            Return m_record
        End Get
        Set(ByVal Value As DataSet)
            m_record = Value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Carries the request id and the button number and type of the batch that was just loaded.
''' RequestId equals the RequestId column of every row in that batch, so handlers can find those
''' rows in ScriptsAndParams.
''' </summary>
Public Class ScriptLoadedEventArgs

    Private m_requestId As Guid
    Private m_btnNumber As Integer
    Private m_btnType As Unique.DTO.Table.SetTypeButton.ButtonType

    Sub New(ByVal requestId As Guid, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType)
        m_requestId = requestId
        m_btnNumber = btnNumber
        m_btnType = btnType
    End Sub

    Public ReadOnly Property ButtonNumber() As Integer
        Get
            Return Me.m_btnNumber
        End Get
    End Property

    Public ReadOnly Property ButtonType() As Unique.DTO.Table.SetTypeButton.ButtonType
        Get
            Return Me.m_btnType
        End Get
    End Property

    Public ReadOnly Property RequestId() As Guid
        Get
            Return Me.m_requestId
        End Get
    End Property
End Class
