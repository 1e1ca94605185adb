' Edits one office hunt group member in a grid and, when switch requests are enabled, can send the
' new member to the switch before saving. The constructor presets the position and number for new
' rows and wires up the number drop-down; the Load handler fills the hidden hunt-group link and
' the drop-downs. OKClick checks the number against its forward target. It then either saves
' through the base OKClick or first runs FrmSwitchScriptDialog, with parameter values pulled from
' the form's DataSet. The dialog's success and failure events are folded into m_scriptStatus, and
' only a Complete status lets that save go ahead.
Imports Unique.Utilities.ADOMod
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.UI.Common

Public Class FrmOfficeHuntGroupMemberDetails
    Inherits FrmGenericEditGrid

    ''' <summary>
    ''' Written into the hidden OfficeHuntGroupGUID field when the form loads.
    ''' </summary>
    Private m_huntGroupGUID As Guid
    Private m_nextPos As Integer
    ''' <summary>
    ''' Decides in OKClick whether the user is offered a switch request before saving.
    ''' </summary>
    Private m_useWOPR As Boolean
    Private m_lookupTables As DataSet
    Private m_switchGuid As Guid
    Private m_siteGuid As Guid
    ''' <summary>
    ''' Outcome of the switch requests in the current OKClick. It is reset to None before each
    ''' dialog and advanced by the two request handlers.
    ''' </summary>
    Private m_scriptStatus As FrmSwitchScriptDialog.ScriptStatus


#Region "Constructors"
    ''' <summary>
    ''' For a new record (empty detailRecordGuid), the position is preset to nextPositionNumber.
    ''' When a suggested number GUID is given, it is set on the row, and a (GUID, text) row is added
    ''' to that field's drop-down table so the grid can show nextLogicalStartNumber rather than a
    ''' bare GUID; display properties are then applied again. Existing records keep their stored
    ''' values.
    ''' </summary>
    Public Sub New(ByVal detailRecordGuid As Guid, ByVal huntGroupGUID As Guid, ByVal switchGUID As Guid, ByVal siteGuid As Guid, ByVal nextPositionNumber As Integer, ByVal nextLogicalStartNumberGuid As Guid, ByVal nextLogicalStartNumber As String, ByVal useWOPR As Boolean, Optional ByVal closeCallBack As CloseCallback = Nothing, Optional ByVal dropDownFilter As DropDownFilter = Nothing)
        MyBase.New(detailRecordGuid, Guid.Empty, GetEditGridSettings, closeCallBack, HiddenFieldList(), dropDownFilter)

        Me.Text = "Office Hunt Group Member"
        m_huntGroupGUID = huntGroupGUID
        If detailRecordGuid = Guid.Empty Then
            m_nextPos = nextPositionNumber
            Me(OfficeHuntGroupMember.Fields.Position.ToString, True) = m_nextPos
            If nextLogicalStartNumberGuid <> Guid.Empty Then
                Me(OfficeHuntGroupMember.Fields.Number.ToString, True) = nextLogicalStartNumberGuid
                Dim ds = GetDataSourceDataSet()
                ds.Tables(Displays.DropDownTableName(OfficeHuntGroupMember.Fields.Number.ToString)).Rows.Add(New Object() {nextLogicalStartNumberGuid, nextLogicalStartNumber})
                Dim dis As New Displays
                dis.SetExtendedProperties(ds, AMC.TheGrid, False, 0, False, Nothing, 0)
            End If
        End If

        ' The number drop-down is limited to the given site and switch through the
        ' DirectoryNumberLookup.LIST.Assigned action.
        AMC.SetupNumberDropDown(siteGuid, switchGUID, "DirectoryNumberLookup.LIST.Assigned", True)

        ' Each number choice applies the grid's display properties again through
        ' SelectedNumberChanged.
        AddHandler AMC.NumberDropDown.NumberSelectionChanged, AddressOf SelectedNumberChanged

        m_useWOPR = useWOPR
        m_switchGuid = switchGUID
        m_siteGuid = siteGuid

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Finds the DataSet behind the grid. A bound DataSet is used directly; otherwise the DataSet
    ''' is taken from the bound DataTable or from the DataView's table. Any other source type, or a
    ''' table or view that belongs to no DataSet, throws, so callers never receive Nothing.
    ''' </summary>
    Private Function GetDataSourceDataSet() As DataSet
        Dim returnValue As DataSet = Nothing

        Dim dataSourceObject = AMC.TheGrid.DataSource

        If TypeOf dataSourceObject Is DataSet Then
            returnValue = CType(dataSourceObject, DataSet)
        ElseIf TypeOf dataSourceObject Is DataTable Then
            Dim dt = CType(dataSourceObject, DataTable)
            If dt.DataSet IsNot Nothing Then returnValue = dt.DataSet
        ElseIf TypeOf dataSourceObject Is DataView Then
            Dim dv = CType(dataSourceObject, DataView)
            If dv.Table.DataSet IsNot Nothing Then returnValue = dv.Table.DataSet
        Else
            Throw New Exception("The selected DataSource is not supported.")
        End If

        If returnValue Is Nothing Then Throw New Exception("Unable to locate a DataSet to update")

        Return returnValue
    End Function


    Private Sub SelectedNumberChanged(ByVal sender As Object, ByVal e As ControlUtilities.NumberDropDetailsChangedEventArgs)
        Dim ds = GetDataSourceDataSet()

        Dim dis As New Displays
        dis.SetExtendedProperties(ds, AMC.TheGrid, False, 0, False, Nothing, 0)
    End Sub

    Private Shared Function GetEditGridSettings() As EditGridSettings
        Dim data As New FrmGenericEditGrid.EditGridSettings
        With data
            .ActionKeyInsert = "OfficeHuntGroupMember.INSERT"
            .ActionKeyInsertBegin = "OfficeHuntGroupMember.INSERT.BEGIN"
            .ActionKeySelect = "OfficeHuntGroupMember.SELECT"
            .ActionKeyUpdate = "OfficeHuntGroupMember.UPDATE"
            .ActionKeyDelete = "OfficeHuntGroupMember.DELETE"
        End With
        Return data
    End Function

    ''' <summary>
    ''' OfficeHuntGroupGUID is hidden because the form fills it in itself in the Load handler.
    ''' </summary>
    Private Shared Function HiddenFieldList() As List(Of String)
        Dim returnValue As New List(Of String) From {OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID.ToString}
        Return returnValue
    End Function

    ''' <summary>
    ''' Cancels any close whose CloseReason is None; closes with a known reason, such as the user
    ''' closing the window, go ahead.
    ''' </summary>
    Private Sub FrmOfficeHuntGroupMemberDetails_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = Windows.Forms.CloseReason.None Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Number and Forward_Number are listed in DontRetrieveDropDown, while Number's choices come
    ''' from the number drop-down set up in the constructor.
    ''' </summary>
    Private Sub FrmAddHuntGroupMember_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me(OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID.ToString, False) = m_huntGroupGUID

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOfficeHuntGroupMemberDetails))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        Displays.MakeDropDown(DataSetInModel, AMC.TheGrid)

        Dim dontRetrieveDropDown As New List(Of String)
        dontRetrieveDropDown.Add(OfficeHuntGroupMember.Fields.Number.ToString)
        dontRetrieveDropDown.Add(OfficeHuntGroupMember.Fields.Forward_Number.ToString)

        AMC.DontRetrieveDropDown = dontRetrieveDropDown

    End Sub

    ''' <summary>
    ''' Validates and saves the member row, optionally after a switch request. Any exception raised
    ''' here is shown in an error form instead of propagating.
    ''' </summary>
    Protected Overrides Sub OKClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim dr = GetPrimaryRowFromDataSet(DataSetInModel, "OfficeHuntGroupMember")

            If dr Is Nothing Then
                DisplayMessage.Show("There is no row available linked to this entry form.  Unable to process request.")
                Exit Sub
            End If

            ' A DBNull field leaves its variable at Guid.Empty. So when neither number is set, the
            ' two compare equal and the forward-to-itself message is shown as well.
            Dim assignedGuid As Guid
            Dim forwardToGuid As Guid

            If Not dr(OfficeHuntGroupMember.Fields.Number.ToString) Is DBNull.Value Then
                assignedGuid = CType(dr(OfficeHuntGroupMember.Fields.Number.ToString), Guid)
            End If

            If Not dr(OfficeHuntGroupMember.Fields.Forward_Number.ToString) Is DBNull.Value Then
                forwardToGuid = CType(dr(OfficeHuntGroupMember.Fields.Forward_Number.ToString), Guid)
            End If

            If assignedGuid = forwardToGuid Then
                DisplayMessage.ShowMessage(Me, "A number cannot be forwarded to itself.", My.Resources.Messages.ErrorMessageTitle, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Question, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                Exit Sub
            End If

            ' There are three save paths. Without switch requests, or when the user declines to
            ' send, the base OKClick saves at once. After the user accepts, the save depends on
            ' the dialog's outcome.
            If m_useWOPR Then
                If DisplayMessage.Show("Would you like to send this change to the switch?", "Switch Request", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then


                    m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.None
                    Dim f As New FrmSwitchScriptDialog(DataSetInModel, m_switchGuid, Guid.Empty, False)


                    ' Registers the OfficeHuntGroupMember script as an Added change for this
                    ' switch, keyed on the Number field.
                    f.ScriptParameters1.AddScriptToCollection("OfficeHuntGroupMember", SwitchScriptTableAssoc.DataRowState.Added, m_switchGuid, 0, 0, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, "OfficeHuntGroupMember", OfficeHuntGroupMember.Fields.Number.ToString, True, Nothing, 0)

                    Dim ssp As New SwitchScriptParameter
                    Dim scriptsAndParams = f?.ScriptParameters1?.ScriptsAndParams

                    ' Both early exits dispose the dialog, leave the row unsaved and keep this
                    ' form open.
                    If Not IsDatasetWithRows(scriptsAndParams) Then
                        DisplayMessage.Show("There are no scripts associated with this action.  Unable to send to switch.", "No scripts found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Unique.Utilities.ObjectHelper.DisposeExistingObject(f)
                        Exit Sub
                    End If

                    Dim paramTable = scriptsAndParams.Tables(ssp.TableName)

                    If Not IsDataTableWithRows(paramTable) Then
                        DisplayMessage.Show("There are no script parameters associated with this script.  The script is not configured correctly.  Unable to send to switch.", "No parameters found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Unique.Utilities.ObjectHelper.DisposeExistingObject(f)
                        Exit Sub
                    End If

                    Dim _orderedParams = From _dRow In paramTable.Select()
                                         Select _dRow

                    Dim sai As New SwitchArgumentIndex(DataSetInModel)

                    ' Fills each parameter's Value column. Rows without a source table or field
                    ' name are skipped. Otherwise the value is read from row 0 of that table in
                    ' DataSetInModel, using the current version. An empty result falls back to the
                    ' row's own configured Value, which is left alone when it is DBNull.
                    For Each _sRow In _orderedParams
                        Dim _tableName = _sRow(ssp.Fn(SwitchScriptParameter.Fields.SwitchScriptRetrieveFromTableName, False)).ToString
                        Dim _fieldName = _sRow(ssp.Fn(SwitchScriptParameter.Fields.SwitchScriptRetrieveFromFieldName, False)).ToString
                        If String.IsNullOrEmpty(_tableName) OrElse String.IsNullOrEmpty(_fieldName) Then Continue For
                        Dim _value = Convert.ToString(sai.GetValue(_tableName, _fieldName, 0, DataRowVersion.Current))
                        If String.IsNullOrEmpty(_value) Then
                            Dim _value2 = _sRow(ssp.Fn(SwitchScriptParameter.Fields.Value, False))
                            If Not _value2 Is DBNull.Value Then
                                _sRow("Value") = _value2
                            End If
                        Else
                            _sRow("Value") = _value
                        End If
                    Next


                    ' Attached before ShowDialog so that requests made while the dialog is open
                    ' update m_scriptStatus.
                    AddHandler f.RequestFailed, AddressOf SwitchRequestFailed
                    AddHandler f.RequestSucceeded, AddressOf SwitchRequestCompletedSuccessfully

                    f.ShowDialog()

                    ' Only Complete saves. Failed, PartialComplete, or None (no request reported)
                    ' leave the row unsaved, but the dialog is disposed in every case.
                    Select Case m_scriptStatus
                        Case FrmSwitchScriptDialog.ScriptStatus.Complete
                            MyBase.OKClick(sender, e)
                    End Select
                    Unique.Utilities.ObjectHelper.DisposeExistingObject(f)
                Else
                    MyBase.OKClick(sender, e)
                End If
            Else
                MyBase.OKClick(sender, e)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub


    ''' <summary>
    ''' Combines results: None becomes Complete and Failed becomes PartialComplete, while Complete
    ''' and PartialComplete stay as they are.
    ''' </summary>
    Private Sub SwitchRequestCompletedSuccessfully(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
        If m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Failed Then
            m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.PartialComplete
        ElseIf m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.None Then
            m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Complete
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the success handler: None becomes Failed and Complete becomes PartialComplete. For
    ''' example, one success followed by one failure ends at PartialComplete, so OKClick does not
    ''' save.
    ''' </summary>
    Private Sub SwitchRequestFailed(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
        If m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Complete Then
            m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.PartialComplete
        ElseIf m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.None Then
            m_scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Failed
        End If
    End Sub

#End Region
End Class
