' Builds an .xlsx spreadsheet on disk. It unpacks an embedded template package into a temporary
' working directory, rewrites its XML parts, and zips the directory back into a single file. A
' Workbook is constructed first: it names and empties the working directory, extracts the
' template, and creates the Shared string table, relationship list and worksheet collection that
' the nested classes read directly. Each Worksheet streams its own sheet XML file: its constructor
' writes the opening markup, rows are buffered and appended in batches, and Worksheet.Save appends
' the closing markup. Every worksheet's Save must run before Workbook.Save, which writes
' sharedStrings.xml, workbook.xml.rels and workbook.xml and then compresses the directory.
Imports System.IO
Imports System.Transactions
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.Security
Imports System.Xml
Imports System.Xml.Serialization
Imports Unique.Meta
Imports Unique.UtilityBase.Tree
Imports System.Data.SqlClient
Imports Ionic.Zip

Namespace XLSX
''' <summary>
''' Owns the working directory and the package-level parts. Its key fields are Shared, so
''' constructing a second Workbook in the same process replaces the string table, relationships,
''' worksheet collection and working directory seen by every instance and by all nested classes.
''' </summary>
Public Class Workbook
    Implements IDisposable

#Region "Resource Cleanup"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Disposes the worksheets (each releases its row buffer and file stream) and the string
        ' table, then deletes the whole working directory recursively. The .xlsx written by Save
        ' lies outside that directory (beside it by default), so it is kept.
        If Not disposedValue Then
            If disposing Then
                m_sharedStrings.Dispose()
                m_worksheets.Dispose()

                m_sharedStrings = Nothing
                m_worksheets = Nothing

                m_name = Nothing
                m_writeBatchLimit = 0
                ' Checked first because DirectoryInfo.Delete throws when the directory no longer
                ' exists.
                If Directory.Exists(m_workingDirectory.FullName) Then
                    m_workingDirectory.Delete(True)
                End If

                m_workingDirectory = Nothing
            End If
        End If
        disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Shared by every Workbook and reached directly by Worksheet and Row, which look up each text
    ''' cell's index through it.
    ''' </summary>
    Protected Shared m_sharedStrings As SharedStringsFile
    ''' <summary>
    ''' Gains one relationship per worksheet as each Worksheet is constructed; Save writes them to
    ''' workbook.xml.rels.
    ''' </summary>
    Protected Shared m_workbookRels As WorkbookRelsFile
    ''' <summary>
    ''' Read by WriteWorkbookXML for the sheets list, by the relationships file to number the fixed
    ''' parts, and by the Worksheet constructors to choose the next sheet number.
    ''' </summary>
    Protected Shared m_worksheets As WorksheetCollection
    ''' <summary>
    ''' Holds the cleaned workbook name until a save, when CompressWorkingDirectoryIntoXLSXFile
    ''' replaces it with the full path of the written .xlsx file.
    ''' </summary>
    Protected m_name As String
    ''' <summary>
    ''' Temp folder holding the unpacked package; every part's file path is resolved against it.
    ''' </summary>
    Protected Shared m_workingDirectory As DirectoryInfo
    Protected m_directoryToDelete As String

    ''' <summary>
    ''' Setting this replaces the Shared collection, which affects every Workbook and the numbering
    ''' of Worksheets created afterwards.
    ''' </summary>
    Public Property Worksheets() As WorksheetCollection
        Get
            Return m_worksheets
        End Get
        Set(ByVal value As WorksheetCollection)
            m_worksheets = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    ''' <summary>
    ''' Number of buffered rows at which CreateDataRow and AddEmptyRow flush the current sheet to
    ''' disk. The test is for equality and the header row counts toward it. With the default, a
    ''' header plus 99,999 data rows triggers a flush on the next row request.
    ''' </summary>
    Private Shared m_writeBatchLimit As Integer = 100000

    ''' <summary>
    ''' Reads and writes the Shared limit, so a change applies to all workbooks and sheets.
    ''' </summary>
    Public Property WirteBatchLimit() As Integer
        Get
            Return m_writeBatchLimit
        End Get
        Set(ByVal value As Integer)
            m_writeBatchLimit = value
        End Set
    End Property

#End Region

#Region "Workbook Constructors"

    ''' <summary>
    ''' The default name comes from the current local date and time, cleaned for use as a folder and
    ''' file name.
    ''' </summary>
    Public Sub New()
        Try
            m_name = CleanFileName(GetCuurentDateTimeStringForFilename())
            ' Order matters here: the working directory is named after m_name, and the template
            ' can only be extracted once that directory exists.
            CreateOrEmptyWorkingDirectory()
            ExtractTemplateFile()

            ' Created last; a Worksheet constructor calls into m_workbookRels, so sheets can only
            ' be made after this point.
            m_sharedStrings = New SharedStringsFile
            m_workbookRels = New WorkbookRelsFile
            m_worksheets = New WorksheetCollection
        Catch ex As Exception
            ' Rewraps the error with the same message, keeping the original as InnerException.
            Throw New Exception(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' With appendDateTimeTofileName, the timestamp follows the given name after a space, and the
    ''' combined text is cleaned as a whole.
    ''' </summary>
    Public Sub New(ByVal workBookName As String, Optional ByVal appendDateTimeTofileName As Boolean = False)
        Try
            If appendDateTimeTofileName Then
                workBookName = workBookName & " " & GetCuurentDateTimeStringForFilename()
                m_name = CleanFileName(workBookName)
            Else
                m_name = CleanFileName(workBookName)
            End If

            CreateOrEmptyWorkingDirectory()
            ExtractTemplateFile()

            m_sharedStrings = New SharedStringsFile
            m_workbookRels = New WorkbookRelsFile
            m_worksheets = New WorksheetCollection
        Catch ex As Exception
            Throw New Exception("Failed to instatiate new Workbook", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Concatenates the current culture's long date and long time strings, so their exact shape
    ''' (commas, colons, words) depends on that culture. CleanFileName removes the separators that
    ''' would break a path.
    ''' </summary>
    Protected Function GetCuurentDateTimeStringForFilename() As String
        Dim currentDateTimeString As String
        Dim currentDateTime As DateTime
        currentDateTime = DateTime.Now
        currentDateTimeString = currentDateTime.ToLongDateString & " " & currentDateTime.ToLongTimeString
        Return currentDateTimeString
    End Function
    ''' <summary>
    ''' Swaps characters that cannot appear in Windows file names: path separators become "-",
    ''' commas and colons become spaces, "*" becomes "~" and "?" becomes "!". For example, a time of
    ''' 3:04:05 PM becomes "3 04 05 PM".
    ''' </summary>
    Protected Function CleanFileName(ByVal rawName As String) As String
        rawName = rawName.Replace("/", "-")
        rawName = rawName.Replace("\", "-")
        rawName = rawName.Replace(",", " ")
        rawName = rawName.Replace(":", " ")
        rawName = rawName.Replace("*", "~")
        rawName = rawName.Replace("?", "!")
        Return rawName
    End Function
#End Region

#Region "Save the Workbook"
    ''' <summary>
    ''' Writes the package-level parts, then zips the working directory into a file beside it (temp
    ''' path plus name plus .xlsx). Worksheets are not saved here; each sheet's Save must already
    ''' have run, or its XML is left unfinished. OpenFile launches the result by its full path, and
    ''' ShowInFolder opens Explorer on the temp folder.
    ''' </summary>
    Public Sub Save(Optional ByVal OpenFile As Boolean = False, Optional ByVal ShowInFolder As Boolean = False)
        m_sharedStrings.Save()
        m_workbookRels.Save()
        WriteWorkbookXML()
        CompressWorkingDirectoryIntoXLSXFile()
        ' By this point m_name holds the full .xlsx path set during compression, not the plain
        ' workbook name.
        If OpenFile Then Process.Start(m_name)
        If ShowInFolder Then Process.Start("explorer.exe", m_workingDirectory.Parent.FullName)
    End Sub

    ''' <summary>
    ''' Same steps as the other overload, but the file goes into filePath and is named after the
    ''' working directory. For example, folder "Out" and name "Report" give "Out\Report.xlsx".
    ''' </summary>
    Public Sub Save(ByVal filePath As String, Optional ByVal OpenFile As Boolean = False, Optional ByVal ShowInFolder As Boolean = False)
        m_sharedStrings.Save()
        m_workbookRels.Save()
        WriteWorkbookXML()
        ' A trailing backslash is ensured because the output path is built by plain concatenation.
        If Not Right(filePath, 1) = "\" Then filePath = filePath & "\"
        CompressWorkingDirectoryIntoXLSXFile(filePath)
        If OpenFile Then Process.Start(m_name)
        If ShowInFolder Then Process.Start("explorer.exe", filePath)
    End Sub

#End Region

#Region "Save the XLSX pieces"

    ''' <summary>
    ''' The working directory is the temp path plus the workbook name; Path.GetTempPath already ends
    ''' with a separator, so concatenation forms a valid path. An existing folder is emptied rather
    ''' than recreated, so parts left by an earlier run with the same name cannot end up in the new
    ''' package.
    ''' </summary>
    Protected Sub CreateOrEmptyWorkingDirectory()
        m_workingDirectory = New DirectoryInfo(Path.GetTempPath & m_name)
        If m_workingDirectory.Exists Then
            'if it exists we want to empty it so there isn't and crap laying around from a previous run.
            For Each fl As FileInfo In m_workingDirectory.GetFiles
                fl.Delete()
            Next
            ' Subfolders are removed recursively along with everything in them.
            For Each dir As DirectoryInfo In m_workingDirectory.GetDirectories
                dir.Delete(True)
            Next
        Else
            m_workingDirectory.Create()
        End If
    End Sub

#End Region

#Region "Compress the pieces of the XLSX file into a xlsx file"
    ''' <summary>
    ''' Writes the embedded template bytes to template.xlsx (in the temp folder unless a folder is
    ''' given), then unzips every entry into the working directory. workbook.xml, workbook.xml.rels,
    ''' sharedStrings.xml and each sheetN.xml are rewritten later; the remaining extracted parts are
    ''' packaged as they are.
    ''' </summary>
    Protected Sub ExtractTemplateFile(Optional ByVal filePath As String = Nothing)
        'write the template file out to the disk fromt eh embedded resource
        Dim localTemplateFullPathFilename As String

        If filePath = String.Empty Then
            Dim TempPath As String = Path.GetTempPath
            localTemplateFullPathFilename = TempPath & "template.xlsx"
        Else
            ' A supplied folder must end with a separator, because the file name is appended
            ' directly.
            localTemplateFullPathFilename = filePath & "template.xlsx"
        End If

        Using fs As New FileStream(localTemplateFullPathFilename, FileMode.Create)
            fs.Write(My.Resources.XLSX.Template, 0, My.Resources.XLSX.Template.Length)
        End Using
        'extract the pieces from the template file to the tmeplate working directory
        Using zip As ZipFile = New ZipFile(localTemplateFullPathFilename)
            ' Existing files are overwritten without prompting, so re-extracting into a reused
            ' directory does not fail.
            zip.ExtractAll(m_workingDirectory.FullName, ExtractExistingFileAction.OverwriteSilently)
        End Using
    End Sub

    ''' <summary>
    ''' Replaces xl\workbook.xml in the working directory. Everything except the sheets element is
    ''' written as fixed values; sheets lists each worksheet in collection order.
    ''' </summary>
    Protected Sub WriteWorkbookXML()
        Using fs As New FileStream(Path.Combine(m_workingDirectory.FullName, "xl\workbook.xml"), FileMode.Create)
            Using writer As New XmlTextWriter(fs, System.Text.Encoding.UTF8)
                'header info not doing a whole lot to it because we are using a template so everthing is already there and then I just overhwrite the 3 modified pieces
                writer.WriteStartDocument()
                writer.WriteStartElement("workbook")
                writer.WriteAttributeString("xmlns", "http://schemas.openxmlformats.org/spreadsheetml/2006/main")
                writer.WriteAttributeString("xmlns:r", "http://schemas.openxmlformats.org/officeDocument/2006/relationships")
                writer.WriteStartElement("fileVersion")
                writer.WriteAttributeString("appName", "xl")
                writer.WriteAttributeString("lastEdited", "5")
                writer.WriteAttributeString("lowestEdited", "5")
                writer.WriteAttributeString("rupBuild", "9303")
                writer.WriteEndElement()
                writer.WriteStartElement("workbookPr")
                writer.WriteAttributeString("defaultThemeVersion", "124226")
                writer.WriteAttributeString("saveExternalLinkValues", "0")
                writer.WriteEndElement()
                writer.WriteStartElement("bookViews")
                writer.WriteStartElement("workbookView")
                writer.WriteAttributeString("windowHeight", "10005")
                writer.WriteAttributeString("windowWidth", "15000")
                writer.WriteAttributeString("xWindow", "1005")
                writer.WriteAttributeString("yWindow", "1005")
                writer.WriteEndElement()
                writer.WriteEndElement()

                writer.WriteStartElement("sheets")
                'here I will loop through the worksheets writing out thier info
                Dim sheetRelationship As String
                For Each sheet As Worksheet In m_worksheets
                    ' The r:id must equal the Id that AddWorksheetRelationship gave this sheet,
                    ' and both are built as "rId" plus the sheet number. For example, sheet 2
                    ' becomes rId2, which the rels file points at worksheets/sheet2.xml.
                    sheetRelationship = "rId" & sheet.WorkSheetNumber.ToString
                    writer.WriteStartElement("sheet")
                    'we need a sequential counter that will be the id for the rel info in the book rel folder, assuming we have 3 worksheets
                    'they will have the rel ids of 
                    '   rId1
                    '   rId2
                    '   rId3
                    ' so, the id refers to a index into the m_worksheets table, in the order listed in the workbook.xml.rels folder, 
                    ' we will write the rels folder as the workbook xml is written and when we know how many entries there are to be written out
                    writer.WriteAttributeString("r:id", sheetRelationship)
                    writer.WriteAttributeString("sheetId", sheet.WorkSheetNumber.ToString)
                    writer.WriteAttributeString("name", sheet.WorksheetName)
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
                writer.WriteStartElement("calcPr")
                writer.WriteAttributeString("calcId", "145621")
                writer.WriteEndElement()
                writer.WriteEndElement()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Zips the whole working directory into the .xlsx. The default location is the working
    ''' directory path plus ".xlsx"; with filePath it is filePath, then the folder name, then
    ''' ".xlsx". Any existing file at that path is deleted first. On failure, a partly written file
    ''' is deleted again and the error is rethrown wrapped.
    ''' </summary>
    Protected Sub CompressWorkingDirectoryIntoXLSXFile(Optional ByVal filePath As String = Nothing)
        'compress the recently written pieces into the workbook file
        If String.IsNullOrEmpty(filePath) Then
            m_name = m_workingDirectory.FullName & ".xlsx"
        Else
            m_name = filePath & m_workingDirectory.Name & ".xlsx"
        End If
        If File.Exists(m_name) Then File.Delete(m_name)
        Try
            Using zip As ZipFile = New ZipFile(m_name)
                zip.AddDirectory(m_workingDirectory.FullName, "")
                zip.Save()
            End Using
        Catch ex As Exception
            If File.Exists(m_name) Then File.Delete(m_name)
            Throw New Exception("Failed to save the new XLSX file", ex)
        End Try

    End Sub
#End Region

#Region "shared strings class"

    ''' <summary>
    ''' Shared string table: each distinct text cell value is stored once, and cells refer to it by
    ''' zero-based position. The dictionary answers lookups, and the list keeps insertion order,
    ''' which is the order Save writes. Because both are only changed together in
    ''' AddStringToDictionary, an index always equals the string's position in the file.
    ''' </summary>
    Public Class SharedStringsFile
        Implements IDisposable

#Region "Resource Cleanup"
        Private disposedValue As Boolean ' To detect redundant calls


        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    m_stringDictionary = Nothing
                    m_stringList = Nothing
                End If
            End If
            disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        Protected m_stringDictionary As Dictionary(Of String, Int32)
        Protected m_stringList As List(Of String)
        Protected Const c_fileName As String = "xl\sharedStrings.xml"

        Public ReadOnly Property StringDictionary() As Dictionary(Of String, Integer)
            Get
                Return m_stringDictionary
            End Get
        End Property

        Friend Sub New()
            m_stringDictionary = New Dictionary(Of String, Integer)
            m_stringList = New List(Of String)
        End Sub
        ''' <summary>
        ''' Duplicates are ignored, so an index never changes once given. For example, adding "a",
        ''' "b", "a" maps a to 0 and b to 1 and leaves two entries.
        ''' </summary>
        Friend Sub AddStringToDictionary(ByVal value As String)
            If Not m_stringDictionary.ContainsKey(value) Then
                m_stringDictionary.Add(value, m_stringList.Count)
                m_stringList.Add(value)
            End If
        End Sub
        ''' <summary>
        ''' Returns the existing index, or adds the value and returns the new index (the list count
        ''' before the add). A Nothing value makes the dictionary throw ArgumentNullException.
        ''' </summary>
        Friend Function GetSharedStringIndexNumber(ByVal value As String) As Integer
            Dim stringIndex As Integer
            If m_stringDictionary.TryGetValue(value, stringIndex) Then
                Return stringIndex
            Else
                AddStringToDictionary(value)
                'recursive call replaced with code below to recover from stack overflow when adding HUGE files to exports
                stringIndex = m_stringDictionary(value)
                Return stringIndex
            End If
        End Function
        ''' <summary>
        ''' Writes xl\sharedStrings.xml with one si/t element per stored string, in index order.
        ''' Both count and uniqueCount receive the number of distinct strings. The XmlWriter turns
        ''' characters such as &lt; and &amp; into entities.
        ''' </summary>
        Friend Sub Save()
            Using fs As New FileStream(Path.Combine(m_workingDirectory.FullName, c_fileName), FileMode.Create)
                Using writer As XmlWriter = XmlWriter.Create(fs)
                    writer.WriteStartDocument(True)
                    writer.WriteStartElement("sst", "http://schemas.openxmlformats.org/spreadsheetml/2006/main")
                    writer.WriteAttributeString("count", m_stringList.Count.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    writer.WriteAttributeString("uniqueCount", m_stringList.Count.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    For Each item As String In m_stringList
                        writer.WriteStartElement("si")
                        writer.WriteElementString("t", item)
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()
                End Using
            End Using
        End Sub

    End Class

#End Region

#Region "workbook rels folder class"
    ''' <summary>
    ''' Produces xl\_rels\workbook.xml.rels: one worksheet relationship per registered sheet,
    ''' followed by theme, styles and shared-strings relationships numbered after the worksheets.
    ''' </summary>
    Public Class WorkbookRelsFile
        Implements IDisposable

#Region "Resource Cleanup"
        Private disposedValue As Boolean ' To detect redundant calls


        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    m_relationships.Dispose()
                    m_relationships = Nothing
                End If
            End If
            disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        Protected Const c_fileName As String = "xl\_rels\workbook.xml.rels"

        Protected m_relationships As WorksheetRelationshipCollection

        Public Property Relationships() As WorksheetRelationshipCollection
            Get
                Return m_relationships
            End Get
            Set(ByVal value As WorksheetRelationshipCollection)
                m_relationships = value
            End Set
        End Property

        Friend Sub New()
            Try
                m_relationships = New WorksheetRelationshipCollection
            Catch ex As Exception
                Throw New Exception(ex.Message, ex)
            End Try
        End Sub
        ''' <summary>
        ''' The fixed parts take ids Count+1, Count+2 and Count+3 of the Shared worksheet
        ''' collection, so they follow the sheet ids without clashing. With two sheets, the file
        ''' holds rId1 and rId2 for the sheets, rId3 for the theme, rId4 for styles and rId5 for
        ''' sharedStrings.
        ''' </summary>
        Friend Sub Save()
            Using fs As New FileStream(Path.Combine(m_workingDirectory.FullName, c_fileName), FileMode.Create)
                Using writer As New XmlTextWriter(fs, System.Text.Encoding.UTF8)
                    writer.WriteStartDocument()
                    writer.WriteStartElement("Relationships", "http://schemas.openxmlformats.org/package/2006/relationships")
                    For Each rel As WorksheetRelationship In m_relationships
                        writer.WriteStartElement("Relationship")
                        writer.WriteAttributeString("Id", rel.rId)
                        writer.WriteAttributeString("Target", rel.Target)
                        writer.WriteAttributeString("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet")
                        writer.WriteEndElement()
                    Next
                    Dim rId As String

                    'add realtion entry for the new theme file added to the template
                    rId = "rId" & (m_worksheets.Count + 1).ToString
                    writer.WriteStartElement("Relationship")
                    writer.WriteAttributeString("Id", rId)
                    writer.WriteAttributeString("Target", "theme/theme1.xml")
                    writer.WriteAttributeString("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/theme")
                    writer.WriteEndElement()

                    'add relationshipt for the new styles file
                    rId = "rId" & (m_worksheets.Count + 2).ToString
                    writer.WriteStartElement("Relationship")
                    writer.WriteAttributeString("Id", rId)
                    writer.WriteAttributeString("Target", "styles.xml")
                    writer.WriteAttributeString("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/styles")
                    writer.WriteEndElement()

                    'add relationshipt for the new shared strings file
                    rId = "rId" & (m_worksheets.Count + 3).ToString
                    writer.WriteStartElement("Relationship")
                    writer.WriteAttributeString("Id", rId)
                    writer.WriteAttributeString("Target", "sharedStrings.xml")
                    writer.WriteAttributeString("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/sharedStrings")
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                End Using
            End Using
        End Sub
        ''' <summary>
        ''' Called from each Worksheet constructor. The sheet number yields both the id and the
        ''' target, matching the file that ResetValues creates and the r:id that WriteWorkbookXML
        ''' writes.
        ''' </summary>
        Friend Sub AddWorksheetRelationship(ByVal worksheetNumber As Integer)
            Dim rId As String = "rId" & worksheetNumber.ToString
            Dim target As String = "worksheets/sheet" & worksheetNumber.ToString & ".xml"
            Dim rel As WorksheetRelationship = New WorksheetRelationship(rId, target)
            m_relationships.Add(rel)
        End Sub

#Region "relationship class"
        ''' <summary>
        ''' Relationship id and target path, fixed at construction through the Friend constructor.
        ''' </summary>
        Public Class WorksheetRelationship
            Private m_rId As String

            Public ReadOnly Property rId() As String
                Get
                    Return m_rId
                End Get
            End Property

            Private m_target As String
            Public ReadOnly Property Target() As String
                Get
                    Return m_target
                End Get
            End Property

            Friend Sub New(ByVal rId As String, ByVal target As String)
                m_rId = rId
                m_target = target
            End Sub
        End Class

        ''' <summary>
        ''' List of relationships whose Dispose only empties the list.
        ''' </summary>
        Public Class WorksheetRelationshipCollection
            Inherits List(Of WorksheetRelationship)
            Implements IDisposable

            Public Sub New()
                MyBase.New()
            End Sub

#Region "resource cleanup"
            Private disposedValue As Boolean ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                    End If

                    Me.Clear()
                End If
                disposedValue = True
            End Sub


            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class
#End Region

    End Class
#End Region

#Region "worksheet class"
    ''' <summary>
    ''' Writes one sheet file incrementally. The constructor creates xl\worksheets\sheetN.xml and
    ''' writes the opening markup; AddColumnwidths and AddColumnHeaderRow, if used, come next;
    ''' CreateDataRow and AddEmptyRow buffer rows and flush them in batches; Save flushes the rest
    ''' and closes the document. The row, column and sheetData-started counters are Shared, so
    ''' creating another worksheet resets them, and a sheet must be finished before the next one is
    ''' created.
    ''' </summary>
    Public Class Worksheet
        Implements IDisposable

#Region "Resource Cleanup"
        Private disposedValue As Boolean ' To detect redundant calls


        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Also zeroes the Shared row and column counters, which belong to whichever sheet is
            ' currently being filled.
            If Not disposedValue Then
                If disposing Then
                    m_rows.Dispose()
                    m_rows = Nothing
                    m_worksheetName = Nothing
                    m_workSheetNumber = 0
                    m_fileName = Nothing
                    m_currentRowNumber = 0
                    m_currentColumnNumber = 0
                    m_sheetDataStarted = False
                    m_rowStarted = False
                    m_fileStream.Dispose()
                    m_fileStream = Nothing
                    m_writer = Nothing
                End If
            End If
            disposedValue = True
        End Sub


        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#Region "Properties"
        Private m_worksheetName As String

        Public Property WorksheetName() As String
            Get
                Return m_worksheetName
            End Get
            Set(ByVal value As String)
                m_worksheetName = value
            End Set
        End Property

        Private m_workSheetNumber As Integer

        ''' <summary>
        ''' Chosen at construction, where it also fixes the file name and the relationship id.
        ''' WriteWorkbookXML reads it again for r:id and sheetId, so these only agree while it is
        ''' left unchanged.
        ''' </summary>
        Protected Friend Property WorkSheetNumber() As Integer
            Get
                Return m_workSheetNumber
            End Get
            Set(ByVal value As Integer)
                m_workSheetNumber = value
            End Set
        End Property

        Private m_fileName As String

        Public ReadOnly Property FileName() As String
            Get
                Return m_fileName
            End Get
        End Property

        Private m_rows As RowCollection

        Public ReadOnly Property Rows() As RowCollection
            Get
                Return m_rows
            End Get
        End Property

        ''' <summary>
        ''' Set by the first data or empty row; from then on AddColumnHeaderRow throws.
        ''' </summary>
        Private m_dataRowsAdded As Boolean = False

        Public ReadOnly Property DataRowsAdded() As Boolean
            Get
                Return m_dataRowsAdded
            End Get
        End Property


        ''' <summary>
        ''' Shared across all worksheets. Every new cell reference is built from these counters, so
        ''' they follow the sheet created or filled last.
        ''' </summary>
        Private Shared m_currentRowNumber As Integer
        Private Shared m_currentColumnNumber As Integer
        Private Shared m_rowStarted As Boolean = False
        Private Shared m_sheetDataStarted As Boolean = False

        ''' <summary>
        ''' Returns the Shared counter, that is, the last row number handed out on the sheet
        ''' currently being filled, not necessarily this instance's own count.
        ''' </summary>
        Public ReadOnly Property RowCount() As Integer
            Get
                Return m_currentRowNumber
            End Get
        End Property


        Private m_fileStream As FileStream
        Private m_writer As XmlTextWriter

#End Region

#Region "Instatiation"
        ''' <summary>
        ''' Numbers the sheet one past the shared collection's count, because the sheet is created
        ''' before it is inserted. With two sheets present, the new one becomes number 3, named
        ''' "Sheet3", with sheet3.xml and rId3. Registration, file creation and the opening markup
        ''' all happen here, so the Workbook must already exist.
        ''' </summary>
        Friend Sub New()
            If m_worksheets Is Nothing Then
                m_workSheetNumber = 1
                m_worksheetName = "Sheet1"
            Else
                m_workSheetNumber = m_worksheets.Count + 1
                m_worksheetName = "Sheet" & m_worksheets.Count + 1
            End If
            m_workbookRels.AddWorksheetRelationship(m_workSheetNumber)
            ResetValues()
            BeginWorksheet()
        End Sub

        ''' <summary>
        ''' Same numbering as the parameterless constructor; the given name goes unchanged into the
        ''' name attribute in workbook.xml.
        ''' </summary>
        Friend Sub New(ByVal worksheetName As String)
            m_worksheetName = worksheetName
            If m_worksheets Is Nothing Then
                m_workSheetNumber = 1
            Else
                m_workSheetNumber = m_worksheets.Count + 1
            End If
            m_workbookRels.AddWorksheetRelationship(m_workSheetNumber)
            ResetValues()
            BeginWorksheet()
        End Sub
#End Region

#Region "pre-save worksheet pieces"
        ''' <summary>
        ''' FileMode.Create truncates any existing file of that name in the working directory. The
        ''' Shared counters are reset here for the new sheet.
        ''' </summary>
        Private Sub ResetValues()
            m_fileName = "xl\worksheets\sheet" & m_workSheetNumber & ".xml"
            m_fileStream = New FileStream(Path.Combine(m_workingDirectory.FullName, m_fileName), FileMode.Create, FileAccess.ReadWrite)
            m_rows = New RowCollection
            m_rowStarted = False
            m_sheetDataStarted = False
            m_currentColumnNumber = 0
            m_currentRowNumber = 0
        End Sub
        ''' <summary>
        ''' Writes the XML declaration and the worksheet element with its dimension, sheetViews and
        ''' sheetFormatPr children. Disposing the XmlTextWriter auto-closes the still-open worksheet
        ''' element and closes m_fileStream. The file therefore ends with the 12-byte text
        ''' "&lt;/worksheet&gt;", which SaveColumnWidths, SaveRows and EndWorksheet all look for.
        ''' </summary>
        Private Sub BeginWorksheet()
            Using m_writer As XmlTextWriter = New XmlTextWriter(m_fileStream, System.Text.Encoding.UTF8)
                m_writer.WriteStartDocument(True)
                m_writer.WriteStartElement("worksheet")
                m_writer.WriteAttributeString("xmlns", "http://schemas.openxmlformats.org/spreadsheetml/2006/main")
                m_writer.WriteAttributeString("xmlns:r", "http://schemas.openxmlformats.org/officeDocument/2006/relationships")
                m_writer.WriteStartElement("dimension")
                ' The dimension is written once as A1:A1 and is not updated as rows are added.
                m_writer.WriteAttributeString("ref", "A1:A1")
                m_writer.WriteEndElement()
                m_writer.WriteStartElement("sheetViews")
                m_writer.WriteStartElement("sheetView")
                m_writer.WriteAttributeString("tabSelected", "1")
                m_writer.WriteAttributeString("workbookViewId", "0")
                m_writer.WriteEndElement()
                m_writer.WriteEndElement()
                m_writer.WriteStartElement("sheetFormatPr")
                m_writer.WriteAttributeString("defaultRowHeight", "15")
                m_writer.WriteEndElement()
            End Using
        End Sub

        ''' <summary>
        ''' Seeks to 12 bytes before the end, onto the "&lt;/worksheet&gt;" left by BeginWorksheet,
        ''' and writes cols over it, one col per width with min and max set to its 1-based column.
        ''' For example, widths {20, 10} give column 1 width 20 and column 2 width 10. The tail is
        ''' not checked, so this must run before any rows are flushed. Afterwards the file ends with
        ''' "&lt;/cols&gt;", after which SaveRows and EndWorksheet append.
        ''' </summary>
        Private Sub SaveColumnWidths(ByVal widths() As Int32)

            Using fs As New FileStream(Path.Combine(m_workingDirectory.FullName, m_fileName), FileMode.Open, FileAccess.ReadWrite)
                ' A newly opened FileStream is at position 0, so seeking from Current here is the
                ' same as seeking from the start.
                fs.Seek(fs.Length - 12, SeekOrigin.Current)
                Using writer As XmlTextWriter = New XmlTextWriter(fs, System.Text.Encoding.UTF8)
                    writer.WriteStartElement("cols")
                    Dim columnIndex As Integer = 1
                    For Each width As Integer In widths
                        writer.WriteStartElement("col")
                        writer.WriteAttributeString("width", width.ToString)
                        writer.WriteAttributeString("bestFit", "1")
                        writer.WriteAttributeString("customWidth", "1")
                        writer.WriteAttributeString("max", columnIndex.ToString)
                        writer.WriteAttributeString("min", columnIndex.ToString)
                        writer.WriteEndElement()
                        columnIndex += 1
                    Next
                    writer.WriteEndElement()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Appends the buffered rows to the sheet file, then empties the buffer. It first reads the
        ''' last 12 bytes: if they are "&lt;/worksheet&gt;" or "&lt;/sheetData&gt;", writing starts
        ''' over them; otherwise (for example after "&lt;/cols&gt;") it appends at the end.
        ''' </summary>
        Private Sub SaveRows()
            Using fs As New FileStream(Path.Combine(m_workingDirectory.FullName, m_fileName), FileMode.Open, FileAccess.ReadWrite)
                Dim numberOfCharactersToSeek As Integer = 12
                fs.Seek(fs.Length - numberOfCharactersToSeek, SeekOrigin.Current)
                Dim buffer(numberOfCharactersToSeek - 1) As Byte
                If fs.Read(buffer, 0, numberOfCharactersToSeek) > 0 Then
                    Dim closePieces As String = System.Text.Encoding.UTF8.GetString(buffer)
                    Dim closingTags() As String = {"</sheetData>", "</worksheet>"}

                    If Array.IndexOf(closingTags, closePieces) > -1 Then
                        ' The Read left the position at the end of the file, so stepping back 12
                        ' bytes lets the next write overwrite the closing tag.
                        fs.Seek(fs.Position - 12, SeekOrigin.Begin)
                    End If
                End If
                Using writer As XmlTextWriter = New XmlTextWriter(fs, System.Text.Encoding.UTF8)
                    If m_rows.Count > 0 Then
                        ' sheetData is opened only on a sheet's first flush. On that flush the
                        ' writer closes the element when disposed, so the file then ends with
                        ' "</sheetData>".
                        If Not m_sheetDataStarted Then
                            writer.WriteStartElement("sheetData")
                            m_sheetDataStarted = True
                        End If
                        For Each row As Row In m_rows
                            writer.WriteStartElement("row")
                            writer.WriteAttributeString("r", row.RowNumber.ToString)
                            writer.WriteAttributeString("spans", "1:1")
                            If row.IsChildRow Then
                                writer.WriteAttributeString("outlineLevel", row.ChildRowLevel.ToString)
                            End If

                            For Each value As RowValue In row.Values
                                ' Empty values (made from DBNull) have no cell reference and are
                                ' skipped, leaving a gap in the row.
                                If Not value.IsEmpty Then
                                    writer.WriteStartElement("c")
                                    writer.WriteAttributeString("r", value.RowColumnPosition)
                                    ' Styles 3 and 4 (Currency and CurrencySummary) are written as
                                    ' numbers: no t attribute, and the value text itself. All
                                    ' other styles get t="s" and the shared-string index. For
                                    ' example, a Data cell whose text has index 7 becomes <c
                                    ' r="B2" t="s" s="1"><v>7</v></c>, and a Currency cell 12.5
                                    ' becomes <c r="C2" s="3"><v>12.5</v></c>.
                                    If value.StyleIndex <> 3 AndAlso value.StyleIndex <> 4 Then
                                        writer.WriteAttributeString("t", "s")
                                    End If
                                    writer.WriteAttributeString("s", value.StyleIndex.ToString)
                                    If value.StyleIndex = 3 OrElse value.StyleIndex = 4 Then
                                        writer.WriteElementString("v", value.ValueNumber)
                                    Else
                                        writer.WriteElementString("v", value.ValueIndex.ToString)
                                    End If
                                    writer.WriteEndElement()
                                End If
                            Next
                            writer.WriteEndElement()
                        Next

                    End If
                End Using

            End Using
            ' Flushed rows leave memory here. A Row object the caller still holds is not written
            ' again if it is changed afterwards.
            m_rows.Clear()

            m_rows = New RowCollection()
        End Sub

        ''' <summary>
        ''' Closes the sheet document. If the tail is still "&lt;/worksheet&gt;" (no widths and no
        ''' rows were written), it is overwritten; otherwise pageMargins is appended after the
        ''' current last element. The worksheet element was opened by a different writer, so its
        ''' close tag is written raw instead of with WriteEndElement.
        ''' </summary>
        Private Sub EndWorksheet()
            Using fs As New FileStream(Path.Combine(m_workingDirectory.FullName, m_fileName), FileMode.Open, FileAccess.ReadWrite)
                Using writer As XmlTextWriter = New XmlTextWriter(fs, New System.Text.UTF8Encoding(False))
                    Dim numberOfCharactersToSeek As Integer = 12
                    fs.Seek(fs.Length - numberOfCharactersToSeek, SeekOrigin.Current)
                    Dim buffer(numberOfCharactersToSeek - 1) As Byte
                    If fs.Read(buffer, 0, numberOfCharactersToSeek) > 0 Then
                        Dim closePieces As String = System.Text.Encoding.UTF8.GetString(buffer)
                        If closePieces = "</worksheet>" Then
                            fs.Seek(fs.Length - 12, SeekOrigin.Begin)
                        End If
                    End If
                    writer.WriteStartElement("pageMargins")
                    writer.WriteAttributeString("left", "0.7")
                    writer.WriteAttributeString("right", "0.7")
                    writer.WriteAttributeString("top", "0.75")
                    writer.WriteAttributeString("bottom", "0.75")
                    writer.WriteAttributeString("header", "0.3")
                    writer.WriteAttributeString("footer", "0.3")
                    writer.WriteEndElement()
                    writer.WriteRaw("</worksheet>")
                End Using
            End Using
        End Sub

#End Region

        Dim m_colWidthsAdded As Boolean = False
        ''' <summary>
        ''' Must run before any rows are flushed, because SaveColumnWidths writes over the file's
        ''' last 12 bytes without checking them.
        ''' </summary>
        Public Sub AddColumnwidths(ByVal widths() As Int32)
            SaveColumnWidths(widths)
            m_colWidthsAdded = True
        End Sub

        ''' <summary>
        ''' Builds row 1 from the header texts, each stored as a shared string with the Header
        ''' style. Cell references come from the Shared column counter, which starts at 0 for a new
        ''' sheet, so headers {"Id","Name"} land in A1 and B1. The row is only buffered; it is
        ''' written with the first flush.
        ''' </summary>
        Public Sub AddColumnHeaderRow(ByVal headers() As String)
            If Not m_dataRowsAdded Then
                If m_currentRowNumber = 0 Then m_currentRowNumber = 1
                Dim row As New Row(1)
                For Each header As String In headers
                    Dim cell As RowValue = New RowValue(Worksheet.GetCurrentRowColumnPosition, RowValue.CellStyles.Header, Workbook.m_sharedStrings.GetSharedStringIndexNumber(header), "")
                    row.AddValue(cell)
                    m_currentColumnNumber = m_currentColumnNumber + 1
                Next
                m_rows.Add(row)
            Else
                Throw New Exception("Cannot add headers once data rows have been added.  Headers need to be added before you you add data rows.")
            End If
        End Sub

        ''' <summary>
        ''' Flushes the buffer when it holds exactly the batch limit. It then hands out the next row
        ''' number and resets the column counter, so the new row's first value goes to column A.
        ''' Values must be added to the returned row before the next CreateDataRow or AddEmptyRow,
        ''' because a flush can write that row and cell references follow the Shared counters.
        ''' </summary>
        Public Function CreateDataRow() As Row
            If m_rows.Count = m_writeBatchLimit Then
                SaveRows()
            End If
            If m_currentRowNumber = 0 Then
                m_currentRowNumber = 1
            Else
                m_currentRowNumber = m_currentRowNumber + 1
            End If
            Dim row As New Row(m_currentRowNumber)
            m_currentColumnNumber = 0
            m_rows.Add(row)
            m_dataRowsAdded = True
            Return row
        End Function

        ''' <summary>
        ''' Same numbering and flushing as CreateDataRow. Its only value is a DBNull placeholder,
        ''' which SaveRows skips, so the sheet gets a row element with no cells.
        ''' </summary>
        Public Sub AddEmptyRow()
            If m_rows.Count = m_writeBatchLimit Then
                SaveRows()
            End If
            If m_currentRowNumber = 0 Then
                m_currentRowNumber = 1
            Else
                m_currentRowNumber = m_currentRowNumber + 1
            End If
            Dim row As New Row(m_currentRowNumber)
            m_currentColumnNumber = 0
            row.AddValue(DBNull.Value)
            m_rows.Add(row)
            m_dataRowsAdded = True
        End Sub

        ''' <summary>
        ''' Flushes remaining rows only if any are buffered, then closes the document. Must come
        ''' after all rows and widths, and before Workbook.Save zips the file.
        ''' </summary>
        Public Sub Save()
            If Rows.Count > 0 Then
                SaveRows()
            End If
            EndWorksheet()
        End Sub

        ''' <summary>
        ''' Joins the current column letters and the current row number; for example, column counter
        ''' 2 and row 5 give "C5".
        ''' </summary>
        Public Shared Function GetCurrentRowColumnPosition() As String
            Return GetCurrentColumnName() & m_currentRowNumber.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Converts the zero-based Shared column counter to letters: 0 gives A, 25 Z, 26 AA, 27 AB
        ''' and 52 BA. Only one or two letters are produced, so the mapping holds for counters 0 to
        ''' 701 (ZZ).
        ''' </summary>
        Public Shared Function GetCurrentColumnName() As String
            Dim columnNumber As Integer = m_currentColumnNumber
            Dim lastLetter As Char = Chr(65 + (columnNumber Mod 26))
            ' This is floating division, so it is below 1 exactly for counters 0 to 25.
            If columnNumber / 26 < 1 Then
                Return lastLetter.ToString
            Else
                Return Chr(64 + columnNumber \ 26).ToString & lastLetter.ToString
            End If
        End Function


#Region "Row Information Class"

        ''' <summary>
        ''' One cell: either empty (only IsEmpty set, no reference) or a reference and a style
        ''' together with either a shared-string index or a number's text.
        ''' </summary>
        Public Class RowValue
            Private m_rowColumnPosition As String
            Private m_valueIndex As Integer
            Private m_valueNumber As String
            Private m_isEmpty As Boolean = False

            Public ReadOnly Property RowColumnPosition() As String
                Get
                    Return m_rowColumnPosition
                End Get
            End Property

            ''' <summary>
            ''' Exposes the CellStyles value as the integer that SaveRows writes as the s attribute
            ''' and tests for the numeric styles.
            ''' </summary>
            Public ReadOnly Property StyleIndex() As Integer
                Get
                    Return CellStyle
                End Get
            End Property

            Public ReadOnly Property ValueIndex() As Integer
                Get
                    Return m_valueIndex
                End Get
            End Property
            Public ReadOnly Property ValueNumber() As String
                Get
                    Return m_valueNumber
                End Get
            End Property
            Public ReadOnly Property IsEmpty() As Boolean
                Get
                    Return m_isEmpty
                End Get
            End Property
            Private m_cellStyle As CellStyles
            Public Property CellStyle() As CellStyles
                Get
                    Return m_cellStyle
                End Get
                Set(ByVal value As CellStyles)
                    m_cellStyle = value
                End Set
            End Property

            Friend Sub New(ByVal isEmpty As Boolean)
                m_isEmpty = isEmpty
            End Sub
            ''' <summary>
            ''' For numeric styles, valueIndex is 0 and numberValue holds the text; for text styles,
            ''' valueIndex is the shared-string index and numberValue is empty.
            ''' </summary>
            Friend Sub New(ByVal rowColumnPosition As String, ByVal cellStyle As CellStyles, ByVal valueIndex As Int32, Optional ByVal numberValue As String = "")
                m_rowColumnPosition = rowColumnPosition
                m_cellStyle = cellStyle
                m_valueIndex = valueIndex
                m_valueNumber = numberValue
            End Sub

            ''' <summary>
            ''' SaveRows treats 3 and 4 as numbers and every other value as a shared string; the
            ''' integer itself is written as the cell's s attribute.
            ''' </summary>
            Public Enum CellStyles
                Data = 1
                Header = 2
                Currency = 3
                CurrencySummary = 4
            End Enum

        End Class

#End Region

#Region "Row Class"
        ''' <summary>
        ''' A buffered row: its number, its cells in order, and an optional outline level that
        ''' SaveRows writes as outlineLevel.
        ''' </summary>
        Public Class Row
            Private m_values As List(Of RowValue)
            Public ReadOnly Property Values() As List(Of RowValue)
                Get
                    Return m_values
                End Get
            End Property

            Private m_rowNumber As Integer
            Public Property RowNumber() As Integer
                Get
                    Return m_rowNumber
                End Get
                Set(ByVal value As Integer)
                    m_rowNumber = value
                End Set
            End Property

            Private m_isChildRow As Boolean = False

            ''' <summary>
            ''' Clearing the flag also zeroes the level. Setting it True leaves the level as it is,
            ''' so a row can be marked as a child with level 0.
            ''' </summary>
            Public Property IsChildRow() As Boolean
                Get
                    Return m_isChildRow
                End Get
                Set(ByVal value As Boolean)
                    m_isChildRow = value
                    If Not value Then
                        m_childRowLevel = 0
                    End If
                End Set
            End Property

            Private m_childRowLevel As Integer = 0

            ''' <summary>
            ''' Keeps the flag in step with the level: a positive level marks the row as a child,
            ''' and zero or a negative level clears it. For example, ChildRowLevel = 2 writes
            ''' outlineLevel="2".
            ''' </summary>
            Public Property ChildRowLevel() As Integer
                Get
                    Return m_childRowLevel
                End Get
                Set(ByVal value As Integer)
                    m_childRowLevel = value
                    If value > 0 Then
                        m_isChildRow = True
                    Else
                        m_isChildRow = False
                    End If
                End Set
            End Property

            'the worksheet is just a property bag to hold the data that a user is using to create the xlsx file.  
            'I have left it to the user of this class to call the save on each work sheet to serialize its data into the form of the workbook file.
            'the workbooks serailization process should call the save for each worksheet as it goes to save the workbook
            'the serialization process works at a high level and the worksheet save method at a low detailed level, which is good class design.
            Public Sub New(ByVal rowNumber As Integer)
                m_rowNumber = rowNumber
                m_values = New List(Of RowValue)()
            End Sub

            Public Sub AddValue(ByVal rowValue As RowValue)
                m_values.Add(rowValue)
            End Sub

            ''' <summary>
            ''' Builds a cell at the current Shared position and advances the column even for
            ''' DBNull, which yields an empty, skipped cell. For example, values "a", DBNull, "b" on
            ''' row 2 give A2 and C2, with B2 blank. Currency styles keep value.ToString as the
            ''' number text, so it follows the current culture's formatting; other styles store the
            ''' text in the shared string table.
            ''' </summary>
            Public Sub AddValue(ByVal value As Object, Optional ByVal CellStyle As RowValue.CellStyles = RowValue.CellStyles.Data)
                Dim rowValue As RowValue
                If value Is DBNull.Value Then
                    rowValue = New RowValue(True)
                Else
                    If CellStyle = RowValue.CellStyles.Currency Then
                        rowValue = New RowValue(Worksheet.GetCurrentRowColumnPosition, CellStyle, 0, value.ToString)
                    ElseIf CellStyle = RowValue.CellStyles.CurrencySummary Then
                        rowValue = New RowValue(Worksheet.GetCurrentRowColumnPosition, CellStyle, 0, value.ToString)
                    Else
                        rowValue = New RowValue(Worksheet.GetCurrentRowColumnPosition, CellStyle, m_sharedStrings.GetSharedStringIndexNumber(value.ToString), "")
                    End If

                End If
                AddValue(rowValue)
                m_currentColumnNumber = m_currentColumnNumber + 1
            End Sub

        End Class

        ''' <summary>
        ''' Row buffer for one sheet; Dispose only empties it.
        ''' </summary>
        Public Class RowCollection
            Inherits List(Of Row)
            Implements IDisposable

            Public Sub New()
                MyBase.New()
            End Sub

#Region "ResourceCleanup"

            Private disposedValue As Boolean ' To detect redundant calls


            ' IDisposable
            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                    End If

                    Me.Clear()
                End If
                disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

#End Region

    End Class

    ''' <summary>
    ''' Worksheets in insertion order, which is the order of the sheets element in workbook.xml.
    ''' Both Add overloads append by inserting at Count.
    ''' </summary>
    Public Class WorksheetCollection
        Inherits List(Of Worksheet)
        Implements IDisposable

#Region "Resource Cleanup"
        Private disposedValue As Boolean ' To detect redundant calls For IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    ' Each sheet releases its own buffer and stream before the list is emptied.
                    For Each sheet As Worksheet In Me
                        sheet.Dispose()
                    Next
                    Clear()
                End If
            End If
            disposedValue = True
        End Sub


        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The default name is "Sheet" plus the new position; with three sheets present, the fourth
        ''' is "Sheet4". The sheet number itself is computed separately by the Worksheet
        ''' constructor.
        ''' </summary>
        Public Overloads Sub Add()
            Dim wsn As String = "Sheet1"
            If Count > 0 Then
                wsn = "Sheet" & (Count + 1).ToString
            End If
            Me.Insert(Count, New Worksheet(wsn))
        End Sub

        Public Overloads Sub Add(ByVal workSheetName As String)
            Me.Insert(Count, New Worksheet(workSheetName))
        End Sub

    End Class
#End Region
End Class
End Namespace
