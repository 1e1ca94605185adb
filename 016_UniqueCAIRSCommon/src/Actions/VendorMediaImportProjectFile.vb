' Declares the action keys for one file inside a vendor media import project, using the
' ClassName.VERB.Detail pattern, and exposes the six basic keys through IActionBasic.
' GetAllActions builds a new Hashtable and lets AddBasicActionsToHashTable add the standard
' entries from this instance. Only when includeSubActions is True does it append twelve more keys
' covering import, retry, failed-row counts, rollback and existence checks, each allowed with
' Client, Server and Both. Unlike the project class, this one does not implement
' IActionSummaryList and has no summary key. DisplayList is built on first read and reused after
' that.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportProjectFile
        Implements IActionClass, IActionBasic
        ''' <summary>
        ''' Matches the type name; every key below repeats this text literally rather than building
        ''' on it.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportProjectFile"

        Public Const Insert As String = "VendorMediaImportProjectFile.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportProjectFile.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportProjectFile.UPDATE"
        Public Const Delete As String = "VendorMediaImportProjectFile.DELETE"
        Public Const List As String = "VendorMediaImportProjectFile.LIST"
        Public Const [Select] As String = "VendorMediaImportProjectFile.SELECT"
        ''' <summary>
        ''' The verb segment of each value (UPDATE, LIST or INSERT) is its second dot-separated
        ''' part. FileHasEverBeenBilled and DoesFileExistToImport sit under LIST and
        ''' RunCESForVendorMediaImport under INSERT, whatever their constant names suggest.
        ''' </summary>
        Public Const ImportAllVendorMediaFile As String = "VendorMediaImportProjectFile.UPDATE.ImportAllVendorMediaFile"
        ''' <summary>
        ''' Project-level and file-level retries are separate key strings, as are the two failed-row
        ''' counts below. A lookup by key therefore treats them as unrelated entries.
        ''' </summary>
        Public Const RetryFailedRowInProject As String = "VendorMediaImportProjectFile.UPDATE.RetryFailedRowInProject"
        Public Const RetryFailedRowInFile As String = "VendorMediaImportProjectFile.UPDATE.RetryFailedRowInFile"
        Public Const CountFailedRowInTheProject As String = "VendorMediaImportProjectFile.LIST.CountFailedRowInTheProject"
        Public Const CountFailedRowInTheFile As String = "VendorMediaImportProjectFile.LIST.CountFailedRowInTheFile"
        Public Const GetExcludeFilterTable As String = "VendorMediaImportProjectFile.LIST.GetExcludeFilterTable"
        Public Const FileHasEverBeenBilled As String = "VendorMediaImportProjectFile.LIST.FileHasEverBeenBilled"
        Public Const UpdateRollBackImportedFile As String = "VendorMediaImportProjectFile.UPDATE.RollBackImportedFile"
        Public Const RunCESForVendorMediaImport As String = "VendorMediaImportProjectFile.INSERT.RunCESForVendorMediaImport"
        Public Const DoesFileExistToImport As String = "VendorMediaImportProjectFile.LIST.DoesFileExistToImport"
        ''' <summary>
        ''' The value repeats the Do prefix after LIST, giving LIST.DoListImportedFileByDate, so use
        ''' the value exactly as written.
        ''' </summary>
        Public Const DoListImportedFileByDate As String = "VendorMediaImportProjectFile.LIST.DoListImportedFileByDate"
        Public Const FileHasEverBeenImported As String = "VendorMediaImportProjectFile.LIST.FileHasEverBeenImported"

        ''' <summary>
        ''' The six IActionBasic getters return the matching constants as they are, so the interface
        ''' values and the constants cannot drift apart.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property
        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property
        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property
        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property
        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property
        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property
        ''' <summary>
        ''' Uses the runtime type through Me.GetType(), so the displayed group name follows the
        ''' actual class name, not the ClassName constant.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Each call returns a new Hashtable. The basic entries are added before any sub-action,
        ''' and the flag is passed on to the helper as well.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            ' With False, the result holds only the basic entries. All twelve keys below get the
            ' same three Execute values, and a key declared above but not listed here would not
            ' appear in the table.
            If includeSubActions Then
                AddActionToHashTable(lclHash, ImportAllVendorMediaFile, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, RetryFailedRowInProject, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, RetryFailedRowInFile, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, CountFailedRowInTheProject, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, CountFailedRowInTheFile, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, GetExcludeFilterTable, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, FileHasEverBeenBilled, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, UpdateRollBackImportedFile, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, RunCESForVendorMediaImport, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, DoesFileExistToImport, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, DoListImportedFileByDate, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, FileHasEverBeenImported, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If

            Return lclHash
        End Function

        ''' <summary>
        ''' Backing field for DisplayList; it stays Nothing until the property is first read.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectFile.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportProjectFile.DisplayList
            Get
                ' Creates the list once for this object; every later read returns that same
                ' instance.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectFile.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
    End Class
End Namespace
