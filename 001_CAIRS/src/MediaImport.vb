' Supports importing call records from delimited files. It previews a file's first lines, splits a
' line on a delimiter and turns time text into minutes. It also builds two-column grids that pair
' each target Calls Field with an Imported Field. The field-list methods clear or create a
' caller-owned ArrayList and append target names to it in the same order as the grid rows. A
' trailing asterisk on a Calls Field marks a required target, which AnyRequiredFieldMissing later
' checks against the bound grid.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinListView
Imports Unique.CAIRS.CairsBusiness
Imports Unique.Utilities.Extensions

Public Class MediaImport


    ''' <summary>
    ''' Joins the first p_numLines lines of the file, each followed by CRLF, and a zero or negative
    ''' count returns an empty string. Past end of file ReadLine yields Nothing, which concatenates
    ''' as empty text, so a short file still gets one CRLF per requested line. Any error is shown in
    ''' a message box and the method returns an empty string.
    ''' </summary>
    Public Function FillDataPreview(ByVal p_fullPath As String, ByVal p_numLines As Integer) As String
        Dim sr As IO.StreamReader
        Dim result As String = ""

        Try
            'Instantiate a new StreamReader.
            sr = New IO.StreamReader(p_fullPath)

            For i = 1 To p_numLines
                result &= sr.ReadLine
                result &= vbCrLf
            Next
            sr.Close()
            Return result

        Catch ex As Exception
            DisplayMessage.ShowMessage(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Text containing a colon goes through returnHHMMSS and anything else through CDbl. Any
    ''' failure, including a Nothing argument, yields 0 instead of an exception.
    ''' </summary>
    Public Function ConvTimeSpanToDouble(ByVal tse As Object) As Double

        Try
            If tse.ToString.Contains(":") Then
                Return returnHHMMSS(tse.ToString.Trim)
            Else
                Return CDbl(tse)
            End If
        Catch ex As Exception

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Splits the text on every colon and reads the parts as minutes. Two parts are
    ''' minutes:seconds, so 2:30 gives 2.5. Three parts are hours:minutes:seconds, so 1:30:30 gives
    ''' 60 + 30 + 0.5 = 90.5. Four parts add a leading day count worth 1440 minutes. Any other part
    ''' count, including an empty string, returns 0, and a non-numeric part makes CDbl throw.
    ''' </summary>
    Public Function returnHHMMSS(ByVal hmsStr As String) As Double
        Dim jtSep As System.Collections.ArrayList = New System.Collections.ArrayList()
        While hmsStr.Length > 0
            If hmsStr.Contains(":") Then
                jtSep.Add(hmsStr.Substring(0, hmsStr.IndexOf(":")))
                hmsStr = hmsStr.Substring(hmsStr.IndexOf(":") + 1)
            Else
                jtSep.Add(hmsStr)
                Exit While
            End If
        End While
        If jtSep.Count = 2 Then
            Return CDbl(jtSep(0)) + CDbl(jtSep(1)) / 60.0
        ElseIf jtSep.Count = 3 Then
            Return CDbl(jtSep(0)) * 60.0 + CDbl(jtSep(1)) + CDbl(jtSep(2)) / 60.0
        ElseIf jtSep.Count = 4 Then
            Return CDbl(jtSep(0)) * 60.0 * 24.0 + CDbl(jtSep(1)) * 60.0 + CDbl(jtSep(2)) + CDbl(jtSep(3)) / 60.0
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Splits the text on delim and keeps empty fields, so a,,b split on a comma gives a, an empty
    ''' entry, then b. Text without the delimiter returns an empty list rather than a one-item list.
    ''' Only the last field is trimmed. A trailing delimiter or a whitespace-only tail adds no final
    ''' entry, so a,b, gives just a and b.
    ''' </summary>
    Public Function returnArrayListAfterParsing(ByVal p_theString As String, ByVal delim As String) As System.Collections.ArrayList
        Dim result As New System.Collections.ArrayList
        Dim position As Integer
        Dim fieldDelimLenght As Integer = delim.Length

        If Not p_theString.Contains(delim) Then Return result

        While p_theString.Trim.Length > 0
            position = p_theString.IndexOf(delim)
            If position > -1 Then
                Dim dataField As String = p_theString.Substring(0, position)
                If dataField.Length > 0 Then result.Add(dataField) Else result.Add("")
                If p_theString.Length > position + fieldDelimLenght Then p_theString = p_theString.Substring(position + fieldDelimLenght) Else p_theString = ""
            Else
                Dim dataField As String = p_theString.Trim
                If dataField.Length > 0 Then result.Add(dataField) Else result.Add("")
                Exit While
            End If
        End While

        Return result
    End Function

    ''' <summary>
    ''' If the controller declines to load the call type list, or throws, the method returns without
    ''' touching the grid. Otherwise each call type in the first table of the returned DataSet
    ''' becomes one Original Call Type row, with Imported Call Type left empty.
    ''' </summary>
    Public Sub FillOriginalCallTypes(ByVal DataGridView1 As Windows.Forms.DataGridView)
        Dim dtCallTypes As New DataTable
        Dim dsCallTables As DataSet
        Dim callTypeTable As DataTable
        Dim callTypeRow As DataRow
        Dim newRow As DataRow
        Dim procArray As New ArrayList
        dtCallTypes.Columns.Add("Original Call Type")
        dtCallTypes.Columns.Add("Imported Call Type")
        Dim dtype As New UCE_CallTypes
        Dim dbFld As DBField = Nothing

        Dim pkVal As Integer = 0
        Dim pkStr As String = ""

        Dim ctyp_model As New ModelState("UCE_CallTypes.LIST")

        Try
            If Not WinController.TransferControl(ctyp_model) Then Exit Sub
        Catch ex As Exception
            DisplayMessage.ShowMessage(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End Try
        dsCallTables = ctyp_model.HashTable.Item("DataSet")
        callTypeTable = dsCallTables.Tables(0)

        'build the rows for the new column
        For Each callTypeRow In callTypeTable.Rows
            newRow = dtCallTypes.NewRow()
            newRow.Item("Original Call Type") = callTypeRow(dtype.Fn(UCE_CallTypes.Fields.Call_Type))
            dtCallTypes.Rows.Add(newRow)
            pkVal += 1
        Next

        'Populate the data grid that will be displayed
        Dim w As Integer = DataGridView1.Width - 45
        DataGridView1.DataSource = dtCallTypes
        DataGridView1.Columns("Original Call Type").ReadOnly = True
        DataGridView1.Columns("Imported Call Type").ReadOnly = True


        ' Each column gets half of the width less 45. The Double result of w / 2 is rounded back
        ' to Integer, so a 445-wide grid gives two 200-wide columns.
        DataGridView1.Columns("Original Call Type").Width = w / 2
        DataGridView1.Columns("Imported Call Type").Width = w / 2

    End Sub

    ''' <summary>
    ''' Refills the combo with an empty first entry followed by every call type, and rebinds the
    ''' grid to one Original Call Type row per call type. An exception on a row is swallowed and the
    ''' loop moves on to the next row. No widths or read-only flags are set here.
    ''' </summary>
    Public Sub RefreshCallType(ByVal DataGridView1 As Windows.Forms.DataGridView, ByVal callTypeCombo As Windows.Forms.ComboBox, ByVal dtType As DataTable)

        Dim dtCallTypes As New DataTable
        Dim callTypeRow As DataRow
        Dim dType As New UCE_CallTypes
        dtCallTypes.Columns.Add("Original Call Type")
        dtCallTypes.Columns.Add("Imported Call Type")
        CallTypeCombo.Items.Clear()
        CallTypeCombo.Items.Add("")
        For Each row As DataRow In dtType.Rows
            Try
                callTypeRow = dtCallTypes.NewRow()
                callTypeRow.Item("Original Call Type") = row(dType.Fn(UCE_CallTypes.Fields.Call_Type))
                callTypeCombo.Items.Add(row(dType.Fn(UCE_CallTypes.Fields.Call_Type)))
                dtCallTypes.Rows.Add(callTypeRow)
            Catch ex As Exception

            End Try
        Next
        DataGridView1.DataSource = dtCallTypes

    End Sub


    ''' <summary>
    ''' Rebuilds only the ordered list of target names. Calling_Code comes first, then each
    ''' CallRecord field by PermName, with Area_Code and EXCH_Code just before the phone field and
    ''' Call_Time right after the dispatch time field. ByRef lets a caller pass Nothing and receive
    ''' a new list. The local table never leaves the method.
    ''' </summary>
    Public Sub FillCallsTableFields(ByRef m_ImportFieldArray As ArrayList)
        Dim CallFields As New DataTable
        CallFields.Columns.Add("Calls Field")
        CallFields.Columns.Add("Imported Field")
        Dim dataRow As DataRow
        Dim callRecord As New CallRecord
        Dim timeDispatchedField As String = callRecord.Fn(CallRecord.Fields.TIME_DISPATCHED)
        Dim areaExchangeField As String = callRecord.Fn(CallRecord.Fields.PHONE)

        'if array is new create new
        If m_ImportFieldArray Is Nothing Then
            m_ImportFieldArray = New ArrayList
        Else
            m_ImportFieldArray.Clear()
        End If
        AddCallingCode(m_ImportFieldArray, CallFields)
        For Each dbfld As DBField In CallRecord.DBFields
            dataRow = CallFields.NewRow()
            Dim displayName As String = dbfld.PermName
            dataRow.Item("Calls Field") = displayName
            If displayName.Equals(areaExchangeField) Then AddAreaExchToTable(m_ImportFieldArray, CallFields)

            'Add to ArrayList but don't add guids to the display
            m_ImportFieldArray.Add(displayName)
            ' Guid fields join the list but not the table, so after one of them the list index and
            ' the table row index no longer match.
            If Not dbfld.DataType.ToString.Equals(GetType(System.Guid).ToString) Then CallFields.Rows.Add(dataRow)
            If displayName.Equals(timeDispatchedField) Then
                dataRow = CallFields.NewRow()
                displayName = "Call_Time"
                m_ImportFieldArray.Add(displayName)
                dataRow.Item("Calls Field") = displayName
                If Not dbfld.DataType.ToString.Equals(GetType(System.Guid).ToString) Then CallFields.Rows.Add(dataRow)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Sets up two fixed required targets for one-time cost imports. The grid shows each name with
    ''' an asterisk so AnyRequiredFieldMissing enforces both, while the list keeps the plain names.
    ''' </summary>
    Public Sub FillOneTimeFields(ByRef m_ImportFieldArray As ArrayList, ByVal DataGridView1 As System.Windows.Forms.DataGridView)
        Dim CallFields As New DataTable
        Dim w As Integer
        CallFields.Columns.Add("Calls Field")
        CallFields.Columns.Add("Imported Field")

        'if array is new create new
        If m_ImportFieldArray Is Nothing Then
            m_ImportFieldArray = New ArrayList
        Else
            m_ImportFieldArray.Clear()
        End If

        Dim dataRow As DataRow = CallFields.NewRow()
        Dim displayName = "PhoneNumber"
        m_ImportFieldArray.Add(displayName)
        dataRow.Item("Calls Field") = String.Concat(displayName, "*")
        CallFields.Rows.Add(dataRow)

        dataRow = CallFields.NewRow()
        displayName = "One Time Cost"
        m_ImportFieldArray.Add(displayName)
        dataRow.Item("Calls Field") = String.Concat(displayName, "*")
        CallFields.Rows.Add(dataRow)

        w = DataGridView1.Width - 45
        DataGridView1.DataSource = CallFields
        DataGridView1.Columns("Calls Field").ReadOnly = True
        DataGridView1.Columns("Imported Field").ReadOnly = True
        DataGridView1.Columns("Calls Field").Width = w / 2
        DataGridView1.Columns("Imported Field").Width = w / 2

    End Sub

    ''' <summary>
    ''' Grid-binding variant of the field list. A field that is required, not Boolean and not the
    ''' call type field gets an asterisk in both the grid and the list, unlike the plain names in
    ''' the one-argument overload. Calling_Code, Area_Code, EXCH_Code and Call_Time are placed the
    ''' same way as there and are never starred.
    ''' </summary>
    Public Sub FillCallsTableFields(ByRef m_ImportFieldArray As ArrayList, ByVal DataGridView1 As System.Windows.Forms.DataGridView)
        Dim CallFields As New DataTable
        Dim dataRow As DataRow
        Dim callRecord As New CallRecord
        Dim timeDispatchedField As String = callRecord.Fn(CallRecord.Fields.TIME_DISPATCHED)
        Dim areaExchangeField As String = callRecord.Fn(CallRecord.Fields.PHONE)
        Dim typeField As String = callRecord.Fn(CallRecord.Fields.TYPE)

        Dim w As Integer
        CallFields.Columns.Add("Calls Field")
        CallFields.Columns.Add("Imported Field")

        'so that I can reload multiple times
        Dim callRecord2 As New CallRecord
        'if array is new create new
        If m_ImportFieldArray Is Nothing Then
            m_ImportFieldArray = New ArrayList
        Else
            m_ImportFieldArray.Clear()
        End If

        AddCallingCode(m_ImportFieldArray, CallFields)

        For Each dbfld As DBField In callRecord2.DBFields
            dataRow = CallFields.NewRow()
            Dim displayName As String
            If dbfld.IsRequired AndAlso Not dbfld.DataType.ToString.Equals(GetType(System.Boolean).ToString) AndAlso Not dbfld.PermName.Equals(typeField) Then
                displayName = String.Concat(dbfld.PermName, "*")
            Else
                displayName = dbfld.PermName
            End If
            dataRow.Item("Calls Field") = displayName

            ' Matching uses PermName, since a starred displayName would not equal the phone or
            ' dispatch time name.
            If dbfld.PermName.Equals(areaExchangeField) Then AddAreaExchToTable(m_ImportFieldArray, CallFields)
            'Add to ArrayList but don't add guids to the display
            m_ImportFieldArray.Add(displayName)

            If Not dbfld.DataType.ToString.Equals(GetType(System.Guid).ToString) Then CallFields.Rows.Add(dataRow)
            If dbfld.PermName.Equals(timeDispatchedField) Then
                dataRow = CallFields.NewRow()
                displayName = "Call_Time"
                m_ImportFieldArray.Add(displayName)
                dataRow.Item("Calls Field") = displayName
                If Not dbfld.DataType.ToString.Equals(GetType(System.Guid).ToString) Then CallFields.Rows.Add(dataRow)
            End If

        Next


        w = DataGridView1.Width - 45
        DataGridView1.DataSource = CallFields

        DataGridView1.Columns("Calls Field").ReadOnly = True
        DataGridView1.Columns("Imported Field").ReadOnly = True


        DataGridView1.Columns("Calls Field").Width = w / 2
        DataGridView1.Columns("Imported Field").Width = w / 2

    End Sub

    ''' <summary>
    ''' Adds Calling_Code to the list and the table together, so both keep the same order.
    ''' </summary>
    Private Sub AddCallingCode(ByRef m_ImportFieldArray As ArrayList, ByVal dTable As DataTable)
        Dim dataRow As DataRow = dTable.NewRow()
        Dim displayName As String = "Calling_Code"
        m_ImportFieldArray.Add(displayName)
        dataRow.Item("Calls Field") = displayName
        dTable.Rows.Add(dataRow)
    End Sub

    ''' <summary>
    ''' Adds Area_Code and then EXCH_Code to both the list and the table, just ahead of the phone
    ''' field row.
    ''' </summary>
    Private Sub AddAreaExchToTable(ByRef m_ImportFieldArray As ArrayList, ByVal dTable As DataTable)
        Dim dataRow As DataRow = dTable.NewRow()
        Dim displayName As String = "Area_Code"
        m_ImportFieldArray.Add(displayName)
        dataRow.Item("Calls Field") = displayName
        dTable.Rows.Add(dataRow)
        dataRow = dTable.NewRow()
        displayName = "EXCH_Code"
        m_ImportFieldArray.Add(displayName)
        dataRow.Item("Calls Field") = displayName
        dTable.Rows.Add(dataRow)

    End Sub

    ''' <summary>
    ''' Returns True at the first row whose Calls Field ends with an asterisk and whose Imported
    ''' Field is empty or whitespace. Rows with no Calls Field value are skipped. An unfilled cell
    ''' bound to a DataTable holds DBNull, whose text is empty, so it counts as missing.
    ''' </summary>
    Public Function AnyRequiredFieldMissing(ByVal p_dataGridView As DataGridView) As Boolean

        For Each dgRow As DataGridViewRow In p_dataGridView.Rows
            If dgRow.Cells("Calls Field").Value IsNot Nothing AndAlso dgRow.Cells("Calls Field").Value.ToString.EndsWith("*") AndAlso dgRow.Cells("Imported Field").Value.ToString.Trim.Equals("") Then
                Return True
            End If
        Next

        Return False
    End Function

End Class
