' Records every ModelState the client sends to or receives from the server in a tree view, shows
' their contents on demand, and keeps running byte totals and timings. AddActionToList feeds
' AddModelToList, which builds a labelled node text with GetParentNodeTextAndKey, adds each model
' once to m_modelList and the tree, and recurses into child models. The shared list is what gets
' saved to and loaded from .caf files by binary serialization. Clicking a child node passes its
' Tag to DisplayValueControl, which opens a dataset viewer or renders text through GetTextValue.
Imports System.IO
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase.DTO
Imports Newtonsoft.Json

Public Class FrmActionSeeker
    ''' <summary>
    ''' Every model recorded so far, including nested children; used to skip models already shown
    ''' and as the payload written by SaveFile.
    ''' </summary>
    Private m_modelList As List(Of ModelState)
    Private m_sentSize As Long
    Private m_recSize As Long
    ''' <summary>
    ''' Set by OpenFile so that the next live action asks before the loaded list is replaced.
    ''' </summary>
    Private m_isLoadedFromFile As Boolean
    ''' <summary>
    ''' Set from the menu; the next node text built then creates fresh stopwatches and marks the
    ''' action as the start.
    ''' </summary>
    Private m_startStopWatch As Boolean
    Private m_stopWatch As Stopwatch
    'These will be used to get a relitive time to compare chunks of data that start on the client, are sent to the server
    'and then are sent back from the server to the client
    Private m_swServer As Stopwatch
    Private m_swClient As Stopwatch


    ''' <summary>
    ''' ClearModelList must run after InitializeComponent because it clears controls and creates the
    ''' list that AddModelToList relies on.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Set up the model correctly 
        ClearModelList()

        Dim rect As Rectangle
        rect = My.Computer.Screen.WorkingArea
    End Sub

    Private Delegate Sub AddModelToTreeDel(model As ModelState,
                                   parentNodeText As String)

    ''' <summary>
    ''' Add the ModelState from the Notification back to the Model List 
    ''' </summary>
    ''' <param name="model"></param>
    ''' <remarks></remarks>
    Friend Sub AddModelToList(model As Unique.Utilities.ModelState, isSend As Boolean, size As Long, Optional indentLevel As Integer = 0)
        ' Without the user's consent the live action is dropped entirely, including its children,
        ' so the loaded file stays intact.
        If m_isLoadedFromFile Then
            Dim result As DialogResult = MessageBox.Show("The current Action list is loaded from a file and will be cleared.  Is this ok?", "Clear the Action list?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                ClearModelList()
                m_isLoadedFromFile = False
            Else
                Exit Sub
            End If
        End If
        Dim parentNodeText As String
        ' Built before the duplicate check, so the stopwatches start or stop even for a model that
        ' is already in the list.
        parentNodeText = GetParentNodeTextAndKey(model, isSend, size, indentLevel)

        ' Contains uses the model's Equals, so a model already recorded adds no node and no bytes,
        ' but its children are still visited below.
        If m_modelList.Contains(model) = False Then
            m_modelList.Add(model)

            AddModelToTree(model, parentNodeText)

            If isSend Then
                m_sentSize += size
            Else
                m_recSize += size
            End If
            UpdateLabel()

        End If

        If model.HasModelList Then
            For Each childModel As ModelState In model.ModelList
                ' Child sizes are measured by serializing each child, not taken from the caller;
                ' each level deeper adds one more leading dash to its node text.
                AddModelToList(childModel, isSend, GetSizeOfModel(childModel), indentLevel + 1)
            Next
        End If

    End Sub
    Private Sub UpdateLabel()
        ' Called off the UI thread it does nothing, so the label shows stale totals until a later
        ' UI-thread call.
        If stbInfo.InvokeRequired Then
            Exit Sub
        End If
        stbInfo.Text = String.Format("Sent: {0} Received: {1} Total: {2}", SetBytes(m_sentSize), SetBytes(m_recSize), SetBytes(m_sentSize + m_recSize))
    End Sub
    Private Function GetSizeOfModel(model As ModelState) As Long
        Dim retVal As Long = 0
        Dim ser As Serialize = New Serialize
        Try
            ' The size is the length of the binary serialization; any serialization failure counts
            ' as 0 bytes rather than stopping the caller.
            retVal = ser.SerializeBinary(model).Length
        Catch ex As Exception
            retVal = 0
        End Try
        Return retVal
    End Function

    Private Sub AddModelToTree(model As Unique.Utilities.ModelState, parentNodeText As String)

        ' Off the UI thread no node is added, although AddModelToList has already put the model
        ' into m_modelList and counted its bytes.
        If tvActions.InvokeRequired Then
            Exit Sub
        End If

        Dim actionNode As New TreeNode(parentNodeText)

        'Add any exception we got
        If model.Exception IsNot Nothing Then
            ' Tag holds the exception text, so clicking this node shows it in txtValue.
            Dim item2 As TreeNode = New TreeNode("Error - " & model.Exception.ToString)
            item2.Tag = model.Exception.ToString
            actionNode.Nodes.Add(item2)

        End If

        For Each key As DictionaryEntry In model.HashTable
            ' Entries with a Nothing value get no node, which means every child node carries a
            ' non-null Tag for DisplayValueControl.
            If key.Value Is Nothing Then
                Continue For
            End If

            Dim item As TreeNode = New TreeNode(key.Key.ToString & " - " & key.Value.GetType.ToString)
            item.Tag = key.Value
            actionNode.Nodes.Add(item)

        Next key

        tvActions.Nodes.Add(actionNode)
    End Sub

    ''' <summary>
    ''' For example, a sent model with ActionKey "Load" and size 2048 gives "Load (S) - 2.00 KB -
    ''' &lt;date&gt; &lt;time&gt; - Stopwatch MS: n (Client Time: m)", prefixed with "FAILED - "
    ''' when the model carries an exception.
    ''' </summary>
    Private Function GetParentNodeTextAndKey(model As Unique.Utilities.ModelState, isSend As Boolean, size As Long, Optional indentLevel As Integer = 0) As String
        'Do some work with the calculation of the size and update the text to include the data
        Dim nodeText As String
        nodeText = " - " & SetBytes(size)

        'Set up my Unique Key for the message.
        'You have sent the messge.  What key did the message have
        Dim key As String
        If isSend Then
            key = model.ActionKey & " (S)" & nodeText
        Else
            key = model.ActionKey & " (R)" & nodeText
        End If

        If Not model.Exception Is Nothing Then
            key = "FAILED - " & key
        End If

        'Add the date and time to everything
        Dim currtime As Date = Now
        key = key & " - "
        key = key & currtime.ToShortDateString
        key = key & " "
        key = key & currtime.ToLongTimeString

        'Print the number of milliseconds since you have started
        'This will start on the first action called after the key is pressed
        If m_startStopWatch OrElse m_stopWatch Is Nothing Then
            m_startStopWatch = False
            key = key & " - (Stopwatch Started)"
            m_stopWatch = New Stopwatch
            m_stopWatch.Start()
            m_swServer = New Stopwatch
            m_swClient = New Stopwatch
        End If
        key = key & " - Stopwatch MS: "
        key = key & m_stopWatch.ElapsedMilliseconds
        'Since the client is the one that starts the call, this means it has sent a message to the server
        'The server is then stopped as the message has left the server
        If isSend Then
            ' Stopwatch.Start resumes rather than restarts, so both server and client times are
            ' cumulative totals of the alternating send and receive phases.
            m_swServer.Start()
            m_swClient.Stop()
            key = key & " (Client Time: " & m_swClient.ElapsedMilliseconds & ")"
        Else
            m_swServer.Stop()
            m_swClient.Start()
            key = key & " (Server Time: " & m_swServer.ElapsedMilliseconds & ")"
        End If

        'Return value
        If indentLevel > 0 Then
            ' indentLevel 2 gives the prefix "-- ", showing how deep a child model is nested.
            key = New String("-"c, indentLevel) + " " + key
        End If

        Return key
    End Function

    Private Sub ClearModelList()
        tvActions.Nodes.Clear()
        txtValue.Text = String.Empty
        stbInfo.Text = String.Empty

        ' The stopwatches and m_isLoadedFromFile are left as they are; only the list, tree, text
        ' and byte totals are reset.
        m_modelList = New List(Of ModelState)
        m_sentSize = 0
        m_recSize = 0
        ' With both totals at zero this shows "Sent: 0 Bytes Received: 0 Bytes Total: 0 Bytes".
        UpdateLabel()
    End Sub

    Private Sub DisplayValueControl(item As Object)
        Dim t As String
        t = item.GetType.ToString

        ' Types are compared by their full name string; a DataSet or DataTable opens in its own
        ' viewer window owned by this form.
        If t = GetType(DataSet).ToString Then

            Dim f As FrmDatasetViewer
            f = New FrmDatasetViewer(CType(item, DataSet))
            f.Show(Me)

        ElseIf t = GetType(DataTable).ToString Then
            Dim f As FrmDatasetViewer
            f = New FrmDatasetViewer(CType(item, DataTable))
            f.Show(Me)

        Else
            txtValue.Text = GetTextValue(item)

        End If
    End Sub

    Private Function GetTextValue(ByVal value As Object) As String
        Dim sb As New StringBuilder

        ' A non-empty string is returned as is; an empty string fails this test and, being
        ' enumerable, comes out of the list branch as "(List Output.  Total Items: 0)".
        Dim valueString As String = TryCast(value, String)
        'This will cover strings
        If String.IsNullOrEmpty(valueString) = False Then
            Return valueString
        End If

        'If we get to this point in the code then we are looking for more complex objects

        Dim valueList As System.Collections.IEnumerable = TryCast(value, System.Collections.IEnumerable)
        If valueList IsNot Nothing Then
            Dim counter = 0
            Dim listBuilder As New StringBuilder
            ' Each element is rendered by a recursive call, so nested lists produce nested "(Item
            ' n)" blocks.
            For Each item In valueList
                counter += 1
                listBuilder.Append($"(Item {counter})")
                listBuilder.Append(GetTextValue(item))
                listBuilder.Append(vbCrLf)
                listBuilder.Append(vbCrLf)
            Next
            Dim header = $"(List Output.  Total Items: {counter}){vbCrLf}{vbCrLf}"
            Dim retVal = header & listBuilder.ToString
            Return retVal
        End If

        Dim dtoBasic As Unique.DTO.Table.SystemMetadataMain.DTOBasic = TryCast(value, Unique.DTO.Table.SystemMetadataMain.DTOBasic)
        If dtoBasic IsNot Nothing Then
            ' The raw JSON is only collected here; it is returned later as a prefix by the
            ' MetaJSONStorage or IDTOBase branch.
            sb.Append("Raw Standard JSON: " & vbCrLf & dtoBasic.JSONStandard & vbCrLf & vbCrLf & "Raw Custom JSON: " & dtoBasic.JSONCustom & vbCrLf & vbCrLf)
        End If

        'If we get to this point in the code then we are building objects that are added together in the order that they are created below
        Dim metaJsonStorage As Meta.Util.MetaJSONStorage = TryCast(value, Meta.Util.MetaJSONStorage)
        If metaJsonStorage IsNot Nothing Then
            sb.Append("Primary Metadata Storage: " & vbCrLf & GetTextValue(metaJsonStorage.PrimaryList) & vbCrLf & vbCrLf & "Metadata Associations: " & GetTextValue(metaJsonStorage.AssociationList))
            Return sb.ToString
        End If

        Dim idtoStorage As Unique.CoreBase.DTO.IDTOBase = TryCast(value, Unique.CoreBase.DTO.IDTOBase)
        If idtoStorage IsNot Nothing Then
            ' Falling through here means MetaJSONStorage did not match, so any DTOBasic text in sb
            ' is placed before the indented JSON.
            Dim jsonString As String = Newtonsoft.Json.JsonConvert.SerializeObject(value, Formatting.Indented)
            Return sb.ToString & jsonString
        End If

        'If the value implements IJsonDebug then just use the custom string provided by the programmer
        Dim ijd As BaseClass.IJsonDebug = TryCast(value, BaseClass.IJsonDebug)
        If ijd IsNot Nothing Then
            Dim jsonString As String = Newtonsoft.Json.JsonConvert.SerializeObject(value, Formatting.Indented)
            Return jsonString
        End If

        'If we made it this far just return the objects toString method call
        If value IsNot Nothing Then
            ' The last resort is ToString; a Nothing value yields Nothing, which leaves txtValue
            ' empty.
            Return value.ToString
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Binary units of 1024: 1536 gives "1.50 KB" and 3145728 gives "3.00 MB"; values under 1024,
    ''' including negatives, are shown as whole bytes.
    ''' </summary>
    Private Function SetBytes(ByVal Bytes As Long) As String
        Try
            If Bytes >= 1073741824 Then
                'GB
                SetBytes = Format(Bytes / 1024 / 1024 / 1024, "#0.00") & " GB"
            ElseIf Bytes >= 1048576 Then
                'MB
                SetBytes = Format(Bytes / 1024 / 1024, "#0.00") & " MB"
            ElseIf Bytes >= 1024 Then
                'KB
                SetBytes = Format(Bytes / 1024, "#0.00") & " KB"
            ElseIf Bytes < 1024 Then
                'Bytes
                SetBytes = Fix(Bytes) & " Bytes"
            Else
                SetBytes = "0 Bytes"
            End If

        Catch ex As Exception
            SetBytes = "0 Bytes"
        End Try
    End Function

    Private Sub tvActions_NodeMouseClick(sender As System.Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvActions.NodeMouseClick
        ' Level 0 nodes are the action headers, which have no Tag; only their detail children have
        ' a value to show.
        If e.Node.Level = 0 Then
            Return
        End If

        DisplayValueControl(e.Node.Tag)
    End Sub


    Private Sub AllToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AllToolStripMenuItem.Click
        ClearModelList()
    End Sub

    Private Sub ActionsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ActionsToolStripMenuItem.Click
        ' Only the tree is cleared; m_modelList keeps its models, so they are still treated as
        ' already recorded and cannot reappear.
        tvActions.Nodes.Clear()
    End Sub

    Private Sub SentBytesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SentBytesToolStripMenuItem.Click
        m_sentSize = 0
        UpdateLabel()
    End Sub

    Private Sub ReceivedBytesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReceivedBytesToolStripMenuItem.Click
        m_recSize = 0
        UpdateLabel()
    End Sub

    Private Sub AllBytesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AllBytesToolStripMenuItem.Click
        m_recSize = 0
        m_sentSize = 0
        UpdateLabel()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim fileDlg As New SaveFileDialog
        With fileDlg
            .Title = "Open cairs.net action file (.caf)"
            .Filter = "caf Files|*.caf"
            .InitialDirectory = "C:\"
            .AddExtension = True
            .DefaultExt = ".caf"
        End With

        If fileDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The directory is created first because the FileStream in SaveFile will not create
            ' missing folders.
            If fileDlg.FileName <> "" Then
                Try
                    'Create the directory if it does not exist
                    If IO.Directory.Exists(IO.Path.GetDirectoryName(fileDlg.FileName)) = False Then
                        IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(fileDlg.FileName))
                    End If

                    SaveFile(fileDlg.FileName)
                Catch ex As Exception
                    MessageBox.Show("Error writting the file: " & ex.ToString, "Failed to save the file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub SaveFile(fileName As String)
        Dim ser As Serialize
        ser = New Serialize
        Dim bytes As Byte()

        ' The whole list is written as a single List(Of ModelState), which is one of the two
        ' shapes OpenFile accepts.
        bytes = ser.SerializeBinary(m_modelList)
        Dim file As New FileStream(fileName, FileMode.Create)
        Try
            file.Write(bytes, 0, bytes.Length)

        Finally
            file.Close()
        End Try
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim fileDlg As New OpenFileDialog
        With fileDlg
            .Title = "Open cairs.net action file (.caf)"
            .Filter = "caf Files|*.caf"
            .CheckFileExists = True
            .CheckPathExists = True
            .InitialDirectory = "C:\"
        End With

        If fileDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If fileDlg.FileName <> "" Then
                OpenFile(fileDlg.FileName)
            End If
        End If
    End Sub

    Private Sub OpenFile(fileName As String)
        Dim l As List(Of Unique.Utilities.ModelState)
        Dim fi As FileStream
        l = New List(Of ModelState)
        Dim file As FileInfo
        file = New FileInfo(fileName)
        Dim ser As Serialize
        ser = New Serialize
        fi = file.OpenRead
        Dim bytes As Byte()
        ' The whole file is read in one call into an array sized from its length; an empty file
        ' leaves the current list untouched.
        Dim length As Long = fi.Length
        Try
            If length > 0 Then
                ReDim bytes(CInt(length - 1))
                fi.Read(bytes, 0, CInt(length))

                Dim obj As Object = ser.DeserializeBinary(bytes)
                If Not obj Is Nothing Then
                    ' A SortedList keyed by string is also accepted and flattened in key order;
                    ' any other type leaves l empty, so the form ends up cleared.
                    If obj.GetType Is GetType(SortedList(Of String, Unique.Utilities.ModelState)) Then
                        l = GetListFromSortedList(CType(obj, SortedList(Of String, Unique.Utilities.ModelState)))
                    ElseIf obj.GetType Is GetType(List(Of Unique.Utilities.ModelState)) Then
                        l = CType(obj, List(Of Unique.Utilities.ModelState))
                    End If
                Else
                    ' Leaving here still runs the Finally block, so the stream is closed.
                    Exit Sub
                End If

                ' Set before the clear so the next live action asks for confirmation before
                ' replacing this list.
                m_isLoadedFromFile = True
                ClearModelList()

                For Each m As ModelState In l
                    m_modelList.Add(m)
                    ' Loaded nodes are labelled with the raw ActionKey only, without size, time or
                    ' stopwatch text.
                    AddModelToTree(m, m.ActionKey)

                    ' Direction is guessed from the ActionKey text: one containing "(R)" counts as
                    ' received, anything else as sent, with sizes recomputed by serialization.
                    If m.ActionKey.Contains("(R)") Then
                        'Receiving from the Server
                        m_recSize += GetSizeOfModel(m)
                    Else
                        'Sending to the server
                        m_sentSize += GetSizeOfModel(m)
                    End If
                Next
                UpdateLabel()
            End If

        Catch ex As Exception
            MessageBox.Show("Error opening the file: " & ex.ToString, "Failed to open the file", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            fi.Close()
        End Try
    End Sub

    Private Function GetListFromSortedList(obj As SortedList(Of String, Unique.Utilities.ModelState)) As List(Of Unique.Utilities.ModelState)
        Dim l As List(Of Unique.Utilities.ModelState)
        l = New List(Of Unique.Utilities.ModelState)

        ' Keys are walked in the SortedList's sorted order, which sets the order of the resulting
        ' list.
        For Each s As String In obj.Keys
            l.Add(obj.Item(s))
        Next

        Return l
    End Function

    Friend Sub AddActionToList(p_modelState As ModelState, isSend As Boolean, size As Long)
        ' The public entry for one top-level action; nested models are reached by the recursion in
        ' AddModelToList.
        AddModelToList(p_modelState, isSend, size, 0)
    End Sub

    Private Sub FrmActionSeeker_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            ClearModelList()
        End If
    End Sub

    Private Sub FrmActionSeeker_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Every key press is marked handled so typed characters are not processed further.
        e.Handled = True
    End Sub

    Private Sub StartTimerOnNextActionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartTimerOnNextActionToolStripMenuItem.Click
        ' Takes effect on the next action built by GetParentNodeTextAndKey, not immediately.
        m_startStopWatch = True
    End Sub

    ''' <summary>
    ''' Shared, so the setting is one value for every instance of the form, and the menu check mark
    ''' mirrors it.
    ''' </summary>
    Public Shared Property DisableOrderCache As Boolean

    Private Sub DisableOrderCacheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisableOrderCacheToolStripMenuItem.Click
        DisableOrderCache = Not DisableOrderCache
        DisableOrderCacheToolStripMenuItem.Checked = DisableOrderCache
    End Sub

    Private Sub ClearAllAndResetTimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllAndResetTimerToolStripMenuItem.Click
        ClearModelList()
        ' The flag is set after the clear so the next recorded action restarts the stopwatches at
        ' zero.
        m_startStopWatch = True
    End Sub

    Private Sub btnCopyValue_Click(sender As Object, e As EventArgs) Handles btnCopyValue.Click
        ' The clipboard is emptied even when there is no text to copy.
        Clipboard.Clear()
        If Not String.IsNullOrEmpty(txtValue.Text) Then
            Clipboard.SetText(txtValue.Text)
        End If
    End Sub
End Class
