' Shows tutorial XPS documents about features, paging through a window of at most five that the
' user has not hidden, and lets each be hidden or the whole window turned off. The storage-aware
' constructor must run its steps in order: load the hidden set, build the full feature list, reset
' the counters, fill the window from the list, then display the first page. List_counter indexes
' the window FileNames, and LeftOff records how far into FeaturesList the window was filled, so
' hiding a page can pull in the next unhidden feature. The hidden set and the don't-show flag are
' saved through the storage manager after each change.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Xps.Packaging

''' <summary>
''' Interaction logic for frmNewTutorial.xaml
''' </summary>
Public Class FrmNewTutorial
    'xps viewer stuff

#Region "Fields"
    ' <summary>
    ' The list of feature file names
    ' </summary>
    Private FileNames As New List(Of FileInformation)
    ''' <summary>
    ''' FeaturesList holds every feature, while FileNames is the visible window of at most five
    ''' unhidden ones taken from it in order.
    ''' </summary>
    Private FeaturesList As New List(Of FileInformation)
    ' <summary>
    ' Current file name counter
    ' </summary>
    Private List_counter As Integer
#End Region

#Region "Constructors"
    ''' <summary>
    ''' LeftOff is the last FeaturesList index examined while filling FileNames; Hide_Checked
    ''' resumes scanning after it.
    ''' </summary>
    Dim LeftOff As Integer
    Dim StartUpDone As Boolean
    Private Property StorageManager As Framework.Storage.IStorageManager(Of HiddenList)
    Private Hidden As HiddenList 'holds the hiddenlist of xps

    Public Sub New(ByVal myStorageManager As Framework.Storage.IStorageManager(Of HiddenList))
        Me.New()
        StorageManager = myStorageManager
        Hidden = StorageManager.Load
        ' When nothing has been stored yet, an empty HiddenList is used so later Contains and
        ' Count calls work.
        If (Hidden Is Nothing) Then Hidden = New HiddenList
        StartUpDone = False
        CreateFeaturesList()
        InitFileInfo()
        LoadFileNameList()
        NextXPS()
        StartUpDone = True
    End Sub

    Public Sub New()
        ' The following line is required for the form designer
        InitializeComponent()


    End Sub
    ''' <summary>
    ''' The form is shown only while some feature is still unhidden and DontShow is false; otherwise
    ''' the XPS files opened when the list was built are closed at once.
    ''' </summary>
    Public Shared Sub ShowTutorial(ByVal myStorageManager As Framework.Storage.IStorageManager(Of HiddenList))
        Dim frm As New FrmNewTutorial(myStorageManager)
        Root.Position.FormPositionManager.PositionForm(frm)
        If (Not frm.Hidden.hiddenList.Count.Equals(frm.FeaturesList.Count) And frm.Hidden.DontShow = False) Then
            frm.Show()
        Else
            frm.CloseDocuments()
        End If
    End Sub

    ''' <summary>
    ''' Each FileInformation opens its XPS file for reading as it is created, so all of these files
    ''' stay open until CloseDocuments runs.
    ''' </summary>
    Public Sub CreateFeaturesList()
        FeaturesList.Add(New FileInformation("Circuit Notes.xps", New Date(2015, 9, 10), "Circuit Notes"))
        FeaturesList.Add(New FileInformation("Preventive Maintenance Jobs.xps", New Date(2015, 9, 1), "Preventive Maintenance Jobs"))
        FeaturesList.Add(New FileInformation("911 Auto Email.xps", New Date(2015, 8, 18), "System Services"))
        FeaturesList.Add(New FileInformation("Move Orgs Action.xps", New Date(2015, 7, 15), "Organization"))
        FeaturesList.Add(New FileInformation("Unfinished Features.xps", New Date(2015, 6, 15), "Users"))
        FeaturesList.Add(New FileInformation("Work Orders with Cost.xps", New Date(2015, 5, 10), "All Active Orders"))

    End Sub
    ''' <summary>
    ''' With the second feature hidden, indexes 0, 2, 3, 4 and 5 are added; the fifth is found at i
    ''' = 5, so LeftOff is 5.
    ''' </summary>
    Private Sub LoadFileNameList()
        For i = 0 To (FeaturesList.Count - 1)
            LeftOff = i

            If (Not Hidden.hiddenList.Contains(FeaturesList(i).fileName)) Then
                FileNames.Add(FeaturesList(i))
                If (FileNames.Count.Equals(5)) Then
                    LeftOff = i
                    Exit For
                End If
            End If
        Next
        Me.cbFeatureOptions.ItemsSource = FileNames
        totalFeatures.Content = FileNames.Count
    End Sub
    ''' <summary>
    ''' The "available" label shows the count of all features, not only the visible ones.
    ''' </summary>
    Private Sub InitFileInfo()
        List_counter = 0
        available.Content = FeaturesList.Count.ToString()
        featureSelected.Content = List_counter.ToString
        NeedMoreFeatures = 4
    End Sub

    Public Sub SortFeaturesList()
        ' The result is a new list ordered newest first by createdDate.
        Me.FeaturesList = (From FeatureInfo As FileInformation In Me.FeaturesList Order By FeatureInfo.createdDate Descending).ToList()

    End Sub
#End Region

#Region "Control Events"
    ' <summary>
    ' Executes when right button is clicked
    ' </summary>
    ' <param name="sender">The sender.</param>
    ' <param name="e">The <see cref="RoutedEventArgs"/> instance containing the event data.</param>
    Private Sub Right_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles right.Click
        CycleForward()

    End Sub

    ' <summary>
    ' Executes when left button is clicked
    ' </summary>
    ' <param name="sender">The sender.</param>
    ' <param name="e">The <see cref="RoutedEventArgs"/> instance containing the event data.</param>
    Private Sub Left_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles left.Click
        CycleBackward()

    End Sub
    ''' <summary>
    ''' List_counter is set to the chosen page, so the arrows and the wheel carry on from it.
    ''' </summary>
    Private Sub CbFeatureOptions_DropDownClosed(sender As Object, e As EventArgs) Handles cbFeatureOptions.DropDownClosed
        Dim SelectedItem As FileInformation = CType(cbFeatureOptions.SelectedItem, FileInformation)
        ' FileInformation does not override Equals, so IndexOf finds the item by reference; this
        ' works because the combo box's items are the same objects that FileNames holds.
        List_counter = FileNames.IndexOf(SelectedItem)
        Me.dv.Document = SelectedItem.xpsDocument.GetFixedDocumentSequence
        Me.AnnouncementLabel.Content = SelectedItem.ItemName
    End Sub
    Private Sub Grid_MouseWheel_1(ByVal sender As Object, ByVal e As MouseWheelEventArgs)
        ' With a single item, the wheel does nothing; a positive Delta pages forward.
        If Not FileNames.Count.Equals(1) Then
            If (e.Delta > 0) Then
                CycleForward()
            Else
                CycleBackward()
            End If
        End If
    End Sub
#End Region

#Region "Functions"
    ' <summary>
    ' Cycles the forward.
    ' </summary>
    Public Sub CycleForward()
        If Not FileNames.Count.Equals(1) Then
            ' With 5 items and a counter of 4, (4 + 1) Mod 5 gives 0, wrapping to the first page.
            List_counter = CType((List_counter + 1) Mod FileNames.Count, Integer)
            NextXPS()
        End If

    End Sub

    ' <summary>
    ' Cycles the backward.
    ' </summary>
    Public Sub CycleBackward()
        If Not FileNames.Count.Equals(1) Then
            List_counter -= 1
            ' Stepping back from 0 gives -1, which wraps to the last index.
            If (List_counter.Equals(-1)) Then
                List_counter = FileNames.Count - 1
            End If
            NextXPS()
        End If

    End Sub
    Public Sub NextXPS()
        ' Once every feature is hidden, nothing is displayed, so FileNames is never indexed while
        ' it is empty.
        If Not Hidden.hiddenList.Count.Equals(FeaturesList.Count) Then
            Me.cbFeatureOptions.SelectedValue = Me.FileNames(Me.List_counter)
            ' The hide box is cleared for the new page; setting it to False does not raise
            ' Checked, so Hide_Checked is not re-entered.
            Uncheck_box()
            Me.dv.Document = FileNames(Me.List_counter).xpsDocument.GetFixedDocumentSequence
            Me.AnnouncementLabel.Content = FileNames(List_counter).ItemName
            dv.FitToWidth()
            featureSelected.Content = (List_counter + 1).ToString
            location.Content = FileNames(List_counter).menuLocation
            ' The midnight time text is stripped so only the date part of the default string is
            ' shown.
            [date].Content = FileNames(List_counter).createdDate.ToString().Replace("12:00:00 AM", "")
            totalFeatures.Content = FileNames.Count.ToString()
        End If


    End Sub

    Private Sub Hide_Checked(sender As Object, e As RoutedEventArgs) Handles hide.Checked
        ' ".xps" is appended so that the stored entry matches the fileName values checked by
        ' LoadFileNameList and this method.
        Hidden.hiddenList.Add(FileNames(List_counter).ItemName + ".xps")
        If Not FileNames.Count.Equals(FeaturesList.Count) Then
            FileNames.RemoveAt(List_counter)
            If FileNames.Count.Equals(0) Then Me.Close()
            ' When no features remain beyond the window and the last item was removed, the counter
            ' steps back to stay in range.
            If (LeftOff >= FeaturesList.Count - 1) Then If List_counter.Equals(FileNames.Count) Then List_counter -= 1
            ' LeftOff itself is the loop variable, so the scan continues after the last feature
            ' examined and adds the first unhidden one, refilling the window to five.
            For LeftOff = LeftOff + 1 To (FeaturesList.Count - 1)
                If (Not Hidden.hiddenList.Contains(FeaturesList(LeftOff).fileName)) Then
                    FileNames.Add(FeaturesList(LeftOff))
                    Exit For
                End If
            Next
            If List_counter.Equals(FileNames.Count) Then List_counter -= 1

        End If

        NextXPS()
        ' The hidden set is saved after every hide, so it persists across sessions.
        StorageManager.Save(Hidden)
    End Sub
    Private NeedMoreFeatures As Integer
    ''' <summary>
    ''' Closing each XpsDocument releases its file; this runs when the form closes or is never
    ''' shown.
    ''' </summary>
    Private Sub CloseDocuments()
        For Each feature As FileInformation In FeaturesList
            feature.xpsDocument.Close()
        Next
    End Sub
    Private Sub FrmNewTutorial_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        CloseDocuments()
    End Sub
    Private Sub Uncheck_box()
        If hide.IsChecked Then hide.IsChecked = False
    End Sub

    Private Sub CheckBox_Checked_1(sender As Object, e As RoutedEventArgs)
        ' Once DontShow is set and saved, ShowTutorial no longer opens the window.
        Hidden.DontShow = True
        Me.Close()
        StorageManager.Save(Hidden)
    End Sub
#End Region

    Public Class FileInformation
        Public fileName As String
        Public ReadOnly Property ItemName As String
            Get
                ' The name without ".xps" is what the combo box shows, through ToString.
                Return fileName.Replace(".xps", "")
            End Get
        End Property
        Public createdDate As Date
        Public xpsDocument As XpsDocument
        Public show As Boolean
        ''' <summary>
        ''' The relative path is resolved against the process's current directory.
        ''' </summary>
        Public dirPath As String = ".\Resources\XPS New Features\"
        Public menuLocation As String
        Public Overrides Function ToString() As String
            Return Me.ItemName
        End Function
        Public Sub New(ByVal p_fileName As String, ByVal p_createdDate As Date, ByVal p_menuLocation As String)
            fileName = p_fileName
            createdDate = p_createdDate
            menuLocation = p_menuLocation
            show = True
            ' The constructor fails if this file cannot be opened, so every listed feature needs
            ' its file on disk.
            xpsDocument = New XpsDocument(dirPath + fileName, IO.FileAccess.Read)

        End Sub
    End Class
    Public Class HiddenList
        Public hiddenList As HashSet(Of String)
        Public DontShow As Boolean
        Public Sub New()
            hiddenList = New HashSet(Of String)
            DontShow = False
        End Sub
    End Class

    Private Sub reportabug_Click(sender As Object, e As RoutedEventArgs) Handles reportabug.Click
        ' The bug reporter builds its subject label from this name followed by " Bug Found".
        FrmBugReporter.ReportBug(FileNames(List_counter).ItemName)
    End Sub
End Class
