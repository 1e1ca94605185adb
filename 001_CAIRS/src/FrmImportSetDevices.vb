' Lets the user pick an Access .mdb file, checks that it opens over OLE DB, and shows its set rows
' in a grid with an added checkbox column. The Browse button sets the path and calls LoadDatabase,
' which builds m_dbConnectionString, clears the grid, tests the connection and only then calls
' SetUpGrid. The Import button calls ImportSets, which turns the checked rows into two OR-joined
' GUID filters for GetDatasets, and then closes the form.
Imports Unique.CAIRS.Common

Public Class FrmImportSetDevices

    ''' <summary>
    ''' LoadDatabase sets this from the chosen file path, and TestConnection reads it, so it must be
    ''' assigned before the test runs.
    ''' </summary>
    Private m_dbConnectionString As String
    ''' <summary>
    ''' AddSelectionColumn adds a Boolean column with this name to the grid's table, and ImportSets
    ''' reads it on each row.
    ''' </summary>
    Private Const SELECTION_COLUMN As String = "Select"
    Private Const IMPORT_DATA_IMAGE_INDEX As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binds the dataset with its added selection column to the grid, then hides the GUID key
    ''' columns and the base set type column. Column names come from the schema's Fn lookups, except
    ''' the by-switch GUID, which is a literal name.
    ''' </summary>
    Private Sub SetUpGrid()

        Dim setDevicesDataset As DataSet = GetSetDevicesDataset()
        AddSelectionColumn(setDevicesDataset)
        uGrid.DataSource = setDevicesDataset

        Dim devSet As New Schema.SetType
        Dim devSetBySwitch As New Schema.SetTypeBySwitchType

        uGrid.DisplayLayout.Bands(0).Columns(devSet.Fn(Schema.SetType.Fields.GUID, False)).Hidden = True
        uGrid.DisplayLayout.Bands(0).Columns("SetTypeBySwitchTypeGUID").Hidden = True
        uGrid.DisplayLayout.Bands(0).Columns(devSetBySwitch.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID, False)).Hidden = True
        uGrid.DisplayLayout.Bands(0).Columns(devSet.Fn(Schema.SetType.Fields.Base_Set_Type, False)).Hidden = True


    End Sub

    ''' <summary>
    ''' Opens a throwaway connection only to check that it can be reached. If Open throws, it shows
    ''' the error text and returns False. Close in Finally runs whether or not Open succeeded.
    ''' </summary>
    Private Function TestConnection() As Boolean
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = m_dbConnectionString

        Dim success As Boolean = True
        Try
            conn.Open()
        Catch ex As Exception
            success = False
            DisplayMessage.Show( _
                "Could not establish a connection to the database that you have provided.  " & _
                    "See the error below: " & vbCrLf & vbCrLf & _
                    ex.Message, Application.ProductName, Windows.Forms.MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
            conn.Close()
        End Try
        Return success
    End Function

    Private Function GetSetDevicesDataset() As DataSet

    End Function

    Private Sub AddSelectionColumn(ByVal dataset As DataSet)
        ' The Boolean type makes the grid show the column as a checkbox, and the CBool call in
        ' ImportSets expects each cell to hold a Boolean.
        Dim Selection As New DataColumn(SELECTION_COLUMN, Type.GetType("System.Boolean"))
        dataset.Tables(0).Columns.Add(Selection)

        'Initialize all of the rows to be unselected, 
        'as no selection has been made at this point
        Dim row As DataRow
        Dim SELECTED As Boolean = False
        ' Every row starts False, so a row is imported only if the user checks it.
        For Each row In dataset.Tables(0).Rows
            row.Item(SELECTION_COLUMN) = SELECTED
        Next
    End Sub

    ''' <summary>
    ''' Walks every grid row, and for each checked one appends its set GUID and by-switch GUID to
    ''' two filter strings. For example, two checked rows give "GUID={a} or GUID={b}". Both strings
    ''' grow together, so they always have the same number of terms.
    ''' </summary>
    Private Sub ImportSets()
        Dim SetTypeCondition As String = ""
        Dim SwitchTypeCondition As String = ""

        Dim SetID As Guid
        Dim SwitchTypeID As Guid
        Dim devSet As New Schema.SetType
        Dim devSetBySwitch As New Schema.SetTypeBySwitchType
        Dim Row As Integer

        For Row = 0 To uGrid.Rows.Count - 1
            If CBool(uGrid.Rows(Row).Cells(SELECTION_COLUMN).Value) Then

                'Query on all of the sets
                SetID = CType(uGrid.Rows(Row).Cells(devSet.Fn(Schema.SetType.Fields.GUID, False)).Value, Guid)
                ' " or " goes only between terms, so the first term has no leading separator.
                If Not SetTypeCondition.Equals(String.Empty) Then
                    SetTypeCondition &= " or "
                End If
                SetTypeCondition &= devSet.Fn(Schema.SetType.Fields.GUID, False) & "={" & SetID.ToString() & "}"


                'Query on all of the switches that the sets go with
                SwitchTypeID = CType(uGrid.Rows(Row).Cells("SetTypeBySwitchTypeGUID").Value, Guid)
                If Not SwitchTypeCondition.Equals(String.Empty) Then
                    SwitchTypeCondition &= " or "
                End If
                SwitchTypeCondition &= devSetBySwitch.Fn(Schema.SetTypeBySwitchType.Fields.GUID, False) & "={" & SwitchTypeID.ToString() & "}"
            End If
        Next

        ' An empty set condition means no row was checked, and in that case the switch condition
        ' is empty too.
        If (SetTypeCondition.Equals(String.Empty)) Then
            DisplayMessage.ShowMessage("You have not selected any set!", MsgBoxStyle.OkOnly, Nothing)
        Else
            GetDatasets(SetTypeCondition, SwitchTypeCondition)
        End If
    End Sub

    Private Sub GetDatasets(ByVal setCondition As String, ByVal switchCondition As String)

    End Sub

    Private Sub LoadDatabase()
        ' The Jet 4.0 OLE DB provider opens the .mdb file the user picked. The path goes into the
        ' string unquoted.
        m_dbConnectionString = _
         "Provider=Microsoft.Jet.OLEDB.4.0;" & _
         "Data Source=" & DatabaseTextBox.Text.ToString() & ";"

        'This need to be done because the import properties grid will try
        'and auto wire itself to the database when the link has been created
        'and the connection could not be made.
        uGrid.DataSource = Nothing

        'Test the connection to the database
        If (TestConnection()) Then
            'Set up the source data
            Try
                ' This has its own Try so that a failure in binding or hiding columns shows a grid
                ' message rather than the connection message.
                SetUpGrid()
            Catch ex As Exception
                DisplayMessage.Show( _
                    "Could not set up the set grid.  " & _
                        "See the error below: " & vbCrLf & vbCrLf & _
                        ex.Message, Application.ProductName, Windows.Forms.MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#Region "Event Handlers and Overrides"

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim opf As OpenFileDialog = New OpenFileDialog()
        Dim path As String
        Dim parent As System.IO.DirectoryInfo


        opf.Title = "Open File Dialog"

        ' The dialog starts in the Images folder of the directory three levels above the working
        ' directory. RestoreDirectory puts the working directory back after the dialog closes.
        parent = System.IO.Directory.GetParent(System.IO.Directory.GetCurrentDirectory)
        path = parent.Parent.Parent.FullName
        path &= "\Images"

        opf.InitialDirectory = path
        opf.Filter = "MsAccess (*.mdb)|*.mdb|All files (*.*)|*.*"
        opf.FilterIndex = 1
        opf.Multiselect = False
        opf.RestoreDirectory = True

        If opf.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Import is enabled as soon as a file is picked, even if the connection test in
            ' LoadDatabase then fails.
            btnImport.Enabled = True
            DatabaseTextBox.Text = opf.FileName

            LoadDatabase()
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ImportSets()
        ' The form closes after ImportSets even when ImportSets only showed the no-selection
        ' message.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

End Class
