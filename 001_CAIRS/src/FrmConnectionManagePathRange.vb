' Adds, modifies or deletes the path range of one connection group, and can also apply attribute
' values to the paths in that range. A Show* entry point records the action type and calls
' LoadInitialData. LoadInitialData batches a range SELECT, plus an INSERT.BEGIN for add and
' modify, into m_modelGroup and runs the batch through the controller. It then fills both path
' combo boxes and prepares a one-row details table. On OK, SaveChanges reads the range back from
' the combos, writes it into the fetched dataset, attaches a copy of the details table and sends
' one INSERT, UPDATE or DELETE model. LoadInitialData must fill m_modelGroup and m_initialRange
' before SaveChanges or ValidatePathRangeSelection runs.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Numbers
Imports System.Windows.Forms
Imports Unique.Utilities
Imports View = Unique.CAIRS.Common.Schema.View

Public Class FrmConnectionManagePathRange

#Region " Attributes "
    ''' <summary>
    ''' Set by the Show* call; it decides which models are batched, which controls are shown and
    ''' which final action is sent.
    ''' </summary>
    Private m_actionType As EnumActionType
    ''' <summary>
    ''' Batch holding the INSERT.BEGIN and SELECT.Range states once the controller returns;
    ''' SaveChanges later takes the range dataset from it.
    ''' </summary>
    Private m_modelGroup As ModelState
    ''' <summary>
    ''' Bounds for both combos and for validation: 0 to 99999 when adding, otherwise the stored
    ''' Start_Path and End_Path.
    ''' </summary>
    Private m_initialRange As FrmSelectRange.SelectedRange
    ''' <summary>
    ''' Written onto the new range row when adding and the SELECT returned no row.
    ''' </summary>
    Private m_connectionGuid As Guid
#End Region

#Region " Enum "
    Public Enum EnumActionType
        AddRange
        ModifyRange
        DeleteRange
    End Enum
#End Region

#Region " Misc Sub Routines "

    Public Function ShowAddRange(ByVal connectionGuid As Guid, ByVal ownerForm As Form) As DialogResult
        Return ShowByActionType(EnumActionType.AddRange, connectionGuid, ownerForm)
    End Function

    ''' <summary>
    ''' When loading fails, this returns the default DialogResult without showing the form, so
    ''' callers should treat anything other than OK as no change.
    ''' </summary>
    Public Overloads Function ShowByActionType(ByVal p_actionType As EnumActionType, ByVal connectionGuid As Guid, ByVal ownerForm As Form) As DialogResult
        Dim enumResults As DialogResult

        m_actionType = p_actionType

        If LoadInitialData(connectionGuid) = False Then
            Exit Function
        End If

        Select Case m_actionType
            Case EnumActionType.AddRange : Me.Text = "Add Range"
            Case EnumActionType.ModifyRange : Me.Text = "Modify Range"
            Case EnumActionType.DeleteRange : Me.Text = "Delete Range"
            ' This branch cannot be reached through the three wrappers; it only catches direct
            ' calls that pass an undefined enum value.
            Case Else : Throw New ArgumentException(p_actionType.ToString & " is not a defined action type")

        End Select

        ' Shown modally; the result becomes OK only when btnOK_Click saves successfully.
        enumResults = MyBase.ShowDialog(ownerForm)
        Return enumResults

    End Function

    Public Function ShowDeleteRange(ByVal connectionGuid As Guid, ByVal ownerForm As Form) As DialogResult
        Return ShowByActionType(EnumActionType.DeleteRange, connectionGuid, ownerForm)
    End Function

    Public Function ShowModifyRange(ByVal connectionGuid As Guid, ByVal ownerForm As Form) As DialogResult
        Return ShowByActionType(EnumActionType.ModifyRange, connectionGuid, ownerForm)
    End Function

#End Region

#Region " Form Methods "

    Private Function LoadInitialData(ByVal connectionGuid As Guid) As Boolean
        Dim intitiateState As ModelState
        Dim initialDataSet As ModelState
        Dim enumResults As Boolean

        Dim m_ds As DataSet
        Dim m_dt As DataTable
        Dim m_dr As DataRow
        Dim m_scg As View.ConnectionGroupPathRange
        Dim m_scp As View.ConnectionPathWithAssignment

        Dim range As DataSet

        Dim dtInsert As DataTable

        m_connectionGuid = connectionGuid

        intitiateState = New ModelState("ConnectionPath.INSERT.BEGIN")
        initialDataSet = New ModelState("ConnectionPath.SELECT.Range")
        initialDataSet.HashTable("GUID") = connectionGuid

        m_modelGroup = New ModelState("Maintenance.PerformMultipleActions")
        m_modelGroup.HashTable("ThrowErrorForAllActions") = True
        ' Delete skips INSERT.BEGIN, so its state later comes back as Nothing, and SaveChanges
        ' uses that to skip the details table.
        If m_actionType <> EnumActionType.DeleteRange Then
            m_modelGroup.ModelList.Add(intitiateState)
        End If
        m_modelGroup.ModelList.Add(initialDataSet)

        If CAIRS.WinController.TransferControl(m_modelGroup, Me, True) = False Then
            Return False
        End If

        ' Both states are read again from the batch after the transfer, so the states carrying the
        ' returned data are used rather than the local objects.
        intitiateState = m_modelGroup.GetInternalModelStateByActionKey("ConnectionPath.INSERT.BEGIN")
        initialDataSet = m_modelGroup.GetInternalModelStateByActionKey("ConnectionPath.SELECT.Range")

        ' Adding starts from a fixed 0 to 99999 span and leaves the combo text empty; modify and
        ' delete read the single stored range row and preselect it.
        If m_actionType = EnumActionType.AddRange Then
            m_initialRange.StartValue = 0
            m_initialRange.EndValue = 99999
        Else

            m_ds = CType(initialDataSet.HashTable("DataSet"), DataSet)
            m_dt = m_ds.Tables(0)
            ' An empty result means the range no longer exists, so the dialog is not shown.
            If m_dt.Rows.Count = 0 Then
                DisplayMessage.ShowMessage("The specified path range does not exist.  The connection group may have been deleted.", MsgBoxStyle.Exclamation, Nothing)
                Return False
            End If

            m_dr = m_dt.Rows(0)

            m_scg = New View.ConnectionGroupPathRange
            m_initialRange.StartValue = CInt(m_dr(m_scg.Fn(View.ConnectionGroupPathRange.Fields.Start_Path)))
            m_initialRange.EndValue = CInt(m_dr(m_scg.Fn(View.ConnectionGroupPathRange.Fields.End_Path)))

            ' Marks that the combo text should be preselected; it is only set in this branch.
            enumResults = True
        End If

        ' Both combos get the same list of values spanning the initial range; the other numeric
        ' arguments are passed straight to AddNumberRange.
        ControlUtilities.ComboBox.AddNumberRange(Me.cboBeginPath, m_initialRange.StartValue, m_initialRange.EndValue, 100, 1000, 20000, False)
        ControlUtilities.ComboBox.AddNumberRange(Me.cboEndPath, m_initialRange.StartValue, m_initialRange.EndValue, 100, 1000, 20000, False)
        If enumResults = True Then
            Me.cboBeginPath.Text = m_initialRange.StartValue.ToString
            Me.cboEndPath.Text = m_initialRange.EndValue.ToString
        End If

        ' Delete needs only the range, so the details control is hidden and the form shrinks to
        ' fit the combos.
        If m_actionType = EnumActionType.DeleteRange Then
            Me.amcDetails.Visible = False
            Me.ClientSize = New System.Drawing.Size(312, 89)
        Else

            range = CType(intitiateState.HashTable("DataSet"), DataSet)
            ' Constraints are dropped so the columns below can be removed without a constraint
            ' that uses them raising an error.
            range.EnforceConstraints = False

            dtInsert = range.Tables(0)
            dtInsert.Constraints.Clear()

            m_scp = New View.ConnectionPathWithAssignment

            ' Identity and name columns are removed so the details control offers only editable
            ' path attributes; the helper ignores columns that are absent.
            LoadInitialData_RemoveColumnFromTable(dtInsert, m_scp.Fn(View.ConnectionPathWithAssignment.Fields.ConnectionGroupGUID, False))
            LoadInitialData_RemoveColumnFromTable(dtInsert, m_scp.Fn(View.ConnectionPathWithAssignment.Fields.GUID, False))
            LoadInitialData_RemoveColumnFromTable(dtInsert, "ConnectionID")
            LoadInitialData_RemoveColumnFromTable(dtInsert, "ConnectionCategoryName")
            LoadInitialData_RemoveColumnFromTable(dtInsert, "ConnectionMeansCategoryName")
            LoadInitialData_RemoveColumnFromTable(dtInsert, "ConnectionStatusName")

            ' The table is rebuilt with only name, type, MaxLength and Caption, so no rows,
            ' defaults or constraints carry over from the fetched table.
            Dim dtWithSchemaOnly As New DataTable(dtInsert.TableName)
            For Each dc As DataColumn In dtInsert.Columns
                Dim newColumn As DataColumn
                newColumn = dtWithSchemaOnly.Columns.Add(dc.ColumnName, dc.DataType)
                newColumn.MaxLength = dc.MaxLength
                newColumn.Caption = dc.Caption
            Next

            If m_actionType = EnumActionType.AddRange Then
                ' For add, the row starts with Working True and Reserved, Protected and Loaded
                ' False; all other columns stay null.
                Dim newRow As DataRow = dtWithSchemaOnly.NewRow
                newRow.Item(m_scp.Fn(View.ConnectionPathWithAssignment.Fields.Working, False)) = True
                newRow.Item(m_scp.Fn(View.ConnectionPathWithAssignment.Fields.Reserved, False)) = False
                newRow.Item(m_scp.Fn(View.ConnectionPathWithAssignment.Fields.[Protected], False)) = False
                newRow.Item(m_scp.Fn(View.ConnectionPathWithAssignment.Fields.Loaded, False)) = False
                dtWithSchemaOnly.Rows.Add(newRow)
            Else
                dtWithSchemaOnly.Rows.Add(dtWithSchemaOnly.NewRow)  'If modifying then add a new row so that changes may be detected if necessary
            End If

            Dim ds As New DataSet
            ds.Tables.Add(dtWithSchemaOnly)

            ' Hands the one-row dataset to the details control, and SaveChanges reads it back
            ' through DisplayData.
            amcDetails.Initialize(ds, 0, False)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Removing a column name that is not in the table does nothing, so callers need not check
    ''' first.
    ''' </summary>
    Private Sub LoadInitialData_RemoveColumnFromTable(ByVal dt As DataTable, ByVal columnName As String)
        If dt.Columns.Contains(columnName) = True Then
            dt.Columns.Remove(columnName)
        End If

    End Sub

#End Region

#Region " Controls "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On failure DialogResult is left unchanged, so the dialog stays open.
        If Me.SaveChanges = True Then
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

#End Region

#Region " Utility Methods "

    Private Function SaveChanges() As Boolean

        Dim range As FrmSelectRange.SelectedRange
        Dim scv As View.ConnectionGroupPathRange
        Dim initalAction As ModelState
        Dim dtInsertDisplay As DataTable
        Dim drInsertDisplay As DataRow
        Dim modelFinal As ModelState
        Dim initalDataSet As ModelState
        Dim dsToSave As DataSet
        Dim drUpdate As DataRow

        ' When Cancelled is True, the parse or range error has already been shown to the user.
        range = Me.ValidatePathRangeSelection

        If range.Cancelled = True Then
            Return False
        End If

        'Updates the range
        scv = New View.ConnectionGroupPathRange
        ' One final model per action type; the delete model still carries the range dataset.
        If m_actionType = EnumActionType.AddRange Then
            modelFinal = New ModelState("ConnectionPath.INSERT")
        ElseIf m_actionType = EnumActionType.DeleteRange Then
            modelFinal = New ModelState("ConnectionPath.DELETE")
        Else
            modelFinal = New ModelState("ConnectionPath.UPDATE")
        End If
        initalAction = m_modelGroup.GetInternalModelStateByActionKey("ConnectionPath.INSERT.BEGIN")
        initalDataSet = m_modelGroup.GetInternalModelStateByActionKey("ConnectionPath.SELECT.Range")

        dsToSave = CType(initalDataSet.HashTable("DataSet"), DataSet)
        modelFinal.HashTable("DataSet") = dsToSave
        ' Add inserts a new range row only when the SELECT found none; in every other case,
        ' including add when a row exists, row 0 is overwritten. Example: choosing 100 to 200 with
        ' an empty table gives one row with m_connectionGuid, Start_Path 100 and End_Path 200.
        If m_actionType = EnumActionType.AddRange AndAlso dsToSave.Tables(0).Rows.Count = 0 Then
            drInsertDisplay = dsToSave.Tables(0).NewRow
            drInsertDisplay(scv.Fn(View.ConnectionGroupPathRange.Fields.GUID)) = m_connectionGuid
            drInsertDisplay(scv.Fn(View.ConnectionGroupPathRange.Fields.Start_Path)) = range.StartValue
            drInsertDisplay(scv.Fn(View.ConnectionGroupPathRange.Fields.End_Path)) = range.EndValue
            dsToSave.Tables(0).Rows.Add(drInsertDisplay)
        Else
            drUpdate = dsToSave.Tables(0).Rows(0)
            drUpdate(scv.Fn(View.ConnectionGroupPathRange.Fields.Start_Path)) = range.StartValue
            drUpdate(scv.Fn(View.ConnectionGroupPathRange.Fields.End_Path)) = range.EndValue
        End If

        If initalAction Is Nothing = False Then 'Only apply changes if we actually added the connection group to the path.
            'Get the INSERT data and apply it also 
            dtInsertDisplay = Me.amcDetails.DisplayData.Tables(0)
            ' For modify, a details row that is entirely null has nothing to apply, so the save is
            ' refused.
            If m_actionType = EnumActionType.ModifyRange Then
                If SaveChanges_ChangesMade(dtInsertDisplay) = False Then
                    DisplayMessage.ShowMessage("Please specify which changes to make to the range selected.", MsgBoxStyle.Information, Nothing)
                    Return False
                End If

                ' Constraints are cleared first so the null columns can be removed below.
                dsToSave.EnforceConstraints = False
                dtInsertDisplay.Constraints.Clear()

                Dim drToSave As DataRow = dtInsertDisplay.Rows(0)

                ' Null columns are dropped so only the fields the user filled are sent; if only
                ' Working was set, the saved table holds just that column.
                Dim ncColumns As New List(Of DataColumn)
                For Each dc As DataColumn In dtInsertDisplay.Columns
                    If drToSave.IsNull(dc) = True Then
                        ncColumns.Add(dc)
                    End If
                Next

                For Each dc As DataColumn In ncColumns
                    dtInsertDisplay.Columns.Remove(dc)
                Next

            End If

            ' Any table with the same name is replaced. A copy is added because a DataTable cannot
            ' belong to two DataSets, and the original stays with the details control.
            If dsToSave.Tables.Contains(dtInsertDisplay.TableName) = True Then
                dsToSave.Tables.Remove(dtInsertDisplay.TableName)
            End If
            dsToSave.Tables.Add(dtInsertDisplay.Copy)
        End If

        ' The result of this transfer decides whether the dialog closes with OK.
        Return CAIRS.WinController.TransferControl(modelFinal, Me, True)

    End Function

    ''' <summary>
    ''' Returns True as soon as any column of the first row is non-null. It returns False when there
    ''' are no rows, and also when every column is null, because the function then ends on its
    ''' default value.
    ''' </summary>
    Private Function SaveChanges_ChangesMade(ByVal dtInsert As DataTable) As Boolean

        If dtInsert.Rows.Count = 0 Then Return False
        Dim drFirstRow As DataRow = dtInsert.Rows(0)
        For Each dc As DataColumn In dtInsert.Columns
            If drFirstRow.IsNull(dc) = False Then
                Return True
            End If
        Next

        If dtInsert.Columns.Count = 0 Then Return False
    End Function

    ''' <summary>
    ''' Returns a structure whose Cancelled flag tells SaveChanges whether to stop.
    ''' </summary>
    Private Function ValidatePathRangeSelection() As FrmSelectRange.SelectedRange
        Dim svcgpr As New View.ConnectionGroupPathRange
        Dim modelInsertBegin As ModelState
        modelInsertBegin = m_modelGroup.GetInternalModelStateByActionKey("ConnectionPath.INSERT.BEGIN")

        With ValidatePathRangeSelection
            Try
                .Cancelled = False

                ' Each combo is read as an integer, and the matching field name is passed to
                ' GetIntegerValue with it.
                .StartValue = ControlUtilities.ComboBox.GetIntegerValue(Me.cboBeginPath, svcgpr.Fn(View.ConnectionGroupPathRange.Fields.Start_Path))
                .EndValue = ControlUtilities.ComboBox.GetIntegerValue(Me.cboEndPath, svcgpr.Fn(View.ConnectionGroupPathRange.Fields.End_Path))

                ' Checks the entered values against m_initialRange, passing the label captions
                ' along; any exception from this check or from parsing is caught below.
                WithinAcceptableRange(.StartValue, .EndValue, m_initialRange.StartValue, m_initialRange.EndValue, lblBeginPath.Text, lblEndPath.Text)

            Catch ex As Exception
                ' Wraps the original exception in a general message and marks the result cancelled
                ' instead of rethrowing.
                DisplayMessage.ShowErrorForm(Me, New Exception("Please make sure that the starting and ending values entered are valid numbers within the allowed range", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                .Cancelled = True
            End Try

        End With
    End Function

#End Region

End Class
