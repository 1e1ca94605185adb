' Runs Excel, XML, PDF and tab-delimited text exports of grids, tree controllers and display
' controls through the inherited export base, adding the file dialogs, progress bands and the
' final step that opens the result. Each format has one entry method that takes a list; the other
' overloads wrap a single source in an ExportableObject inside a one-item list and call it. The
' list method picks a destination, stores the progress manager in m_progressManager for the run,
' and lets each object write itself into the writer, workbook or report document the base holds.
' It then finishes the file and starts either the file or its folder with Process.Start. PDF
' exports also keep a print dialog and a print flag from ExportToPDF through FinalizePDFExport, so
' those calls must run in order on the same instance.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic
Imports CAIRS.ControlUtilities.GridTreeController
Imports System.Math
Imports System.IO
Imports System.Xml
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ExportBase

Namespace ControlUtilities.Export

	''' <summary>
	''' One instance can run several exports in turn, because the folder name, workbook references,
	''' print dialog and print flag are reset at the end of each run. m_progressManager is replaced
	''' only when a list method gets past its null check.
	''' </summary>
	Public Class ExportManager
        Inherits UniqueExportBase
        Implements IDisposable

#Region " Class Cearation / Destruction "
		''' <summary>
		''' Creates a new instance of the ExportManager class.
		''' </summary>
        Public Sub New(ByVal reportCaption As String, ByVal p_exportOption As UniqueExportBase.ExportOption)
            MyBase.New(reportCaption, p_exportOption)
        End Sub
#End Region

#Region " Class Members "
        ''' <summary>
        ''' Private member to hold that progress manager for a given export.
        ''' </summary>
        ''' <remarks>This member will be assigned at the start of each export.</remarks>
        Private m_progressManager As ProgressManager.ProgressBase


#End Region

#Region " Class Properties "
        Private _result As String

        ''' <summary>
        ''' Created per PDF export and kept until FinalizePDFExport runs with allSectionsComplete
        ''' set to True, or until the print dialog is cancelled.
        ''' </summary>
        Private m_dlgPrinter As System.Windows.Forms.PrintDialog

        ''' <summary>
        ''' Set from the ExportToPDF argument. FinalizePDFExport reads it to decide between sending
        ''' the document to a printer and publishing a PDF file. It is cleared when the print dialog
        ''' is cancelled or when FinalizePDFExport runs with allSectionsComplete True.
        ''' </summary>
        Private m_printInsteadOfExport As Boolean


#End Region

#Region " Excel Exports "

        ''' <summary>
        ''' Initializes the file destination for the Excel export.
        ''' </summary>
        ''' <remarks></remarks>
        Private Function ExportToExcel_InitializeFile() As String

            ' Folder mode: the user picks a folder, and the file name is built against that folder
            ' with an empty extension. ExportToExcel later checks m_folderName to tell this mode
            ' from the single-file mode.
            If (m_exportSetting = ExportOption.OnePerFolder) Then

                Dim result As DialogResult
                Using newFolderChooser As New System.Windows.Forms.FolderBrowserDialog
                    With newFolderChooser
                        .Description = "Select the folder to export the files into"
                        .ShowNewFolderButton = True
                    End With
                    result = newFolderChooser.ShowDialog()

                    If result = DialogResult.OK Then
                        m_folderName = newFolderChooser.SelectedPath
                        Dim di As DirectoryInfo = New DirectoryInfo(m_folderName)
                        ' Only files directly in the folder are counted, not subfolders. A folder
                        ' that holds only subfolders gives Length 0 and raises no warning.
                        Dim con() As FileInfo = di.GetFiles()

                        If con.Length > 0 Then
                            'OverWrite
                            Dim result2 As DialogResult
                            ' Cancel is the default button, so pressing Enter on this warning
                            ' aborts the export instead of overwriting.
                            result2 = DisplayMessage.Show("The selected folder contains files.  These files may be overwritten.", "Overwrite warning", Windows.Forms.MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button2)

                            If Not result2 = Windows.Forms.DialogResult.OK Then
                                'cancel
                                Return String.Empty
                            End If
                        End If

                    Else
                        Return String.Empty
                    End If

                End Using

                'Since we know the folder, we don't need a save-as.
                ExportToExcel_InitializeFile = GetExportTempFileName("", m_folderName)

            Else
                ' Single-file mode builds a temporary name with the Excel extension and creates
                ' the workbook up front. The folder branch skips this, so no workbook exists yet
                ' for that mode.
                ExportToExcel_InitializeFile = GetExportTempFileName(ExcelFileExtension)

                ExportToExcel_CreateWorkbookObject()

            End If

            ' The function name doubles as the result variable: each branch assigns it, and it is
            ' returned here.
            Return ExportToExcel_InitializeFile

        End Function
        ''' <summary>
        ''' Performs an export to Excel.
        ''' </summary>
        ''' <param name="lstExport">List of <see cref="UniqueExportBase"/> objects to export.</param>
        ''' <param name="p_progressManager">The progress manager for this export.</param>
        Public Overloads Sub ExportToExcel(ByVal lstExport As List(Of ExportableBaseObject), Optional ByVal p_progressManager As ProgressManager.ProgressBase = Nothing)
            ' A Nothing list returns before any dialog is shown. An empty list still shows the
            ' dialog and writes an export.
            If lstExport Is Nothing Then
                Return
            End If

            FileName = ExportToExcel_InitializeFile()
            ' An empty name means a dialog was cancelled. The method exits before
            ' m_progressManager is replaced, so no export or launch happens.
            If FileName = String.Empty Then
                Exit Sub
            End If

            ' Stored on the instance so ExportToExcel_DoExport_BeforeExport can hand it to each
            ' ExportableObject during ExportToExcel_DoExport.
            m_progressManager = p_progressManager


            ExportToExcel_DoExport(lstExport)


            ' m_folderName is non-empty only in folder mode. That mode opens the folder and then
            ' resets the folder name, workbook count and both workbook references, so the next
            ' export on this instance starts from a clean state.
            If m_folderName <> String.Empty Then
                '1 excel file per folder 
                Process.Start(m_folderName)
                m_folderName = String.Empty
                m_totalWorkbooks = 0
                ExcelXLSXWorkbook = Nothing
                ExcelWorkbook = Nothing
            Else
                ' The ExportableObject here only drives a one-step progress band for the save. It
                ' is not exported.
                Dim expObj As New ExportableObject(m_progressManager)
                Dim bpiWorkbook As ProgressManager.BandProgressItem = expObj.BeginProgress(1)
                expObj.UpdateProgressText(bpiWorkbook, "Writing " & ExcelFileExtension & " file to disk ...")

                ' FinishProgressForBand sits in Finally, so the band is closed even when saving or
                ' launching the file throws.
                Try
                    ExportToExcel_SaveWorkbook(FileName, Nothing)
                    Process.Start(FileName)
                Finally
                    expObj.FinishProgressForBand(bpiWorkbook)
                End Try
            End If

            ' Checked after the file has been opened. ShowMaximumRecordsExceededError clears the
            ' flag, so the message appears once per export that hit the limit.
            If MaximumRecordsExceeded Then
                ShowMaximumRecordsExceededError(CAIRSMenuForm.ExportFormat.Excel)
            End If

        End Sub


        ''' <summary>
        ''' Hook the base calls with an export object. After the base's own handling, it gives each
        ''' ExportableObject the progress manager stored by the current ExportToExcel call. Other
        ''' ExportableBaseObject types get only the base handling.
        ''' </summary>
        Protected Overrides Sub ExportToExcel_DoExport_BeforeExport(ByVal objExport As ExportableBaseObject)
            MyBase.ExportToExcel_DoExport_BeforeExport(objExport)

            If TypeOf objExport Is ExportableObject Then
                Dim eo As ExportableObject = CType(objExport, ExportableObject)
                eo.ProgressManager = m_progressManager
            End If

        End Sub
        ''' <summary>
        ''' Performs an export to Excel.
        ''' </summary>
        ''' <param name="p_treeController">The tree controller to export items from.</param>
        ''' <param name="p_exportCaption">The caption to use (if needed) for the export.</param>
        ''' <param name="progressManager"></param>
        Public Overloads Sub ExportToExcel(ByVal p_treeController As UniqueGridTreeController, ByVal p_exportCaption As String, _
                                           ByVal progressManager As ProgressManager.ProgressBase)
            ' Unlike the XML, PDF and tab versions, this overload leaves expObj.ProgressManager
            ' unset. ExportToExcel_DoExport_BeforeExport assigns it from m_progressManager during
            ' the export.
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_treeController, p_exportCaption)
            lstExport.Add(expObj)

            ExportToExcel(lstExport, progressManager)

        End Sub

        ''' <summary>
        ''' The grid, display-control and UltraGrid overloads pass no progress manager, so the
        ''' export runs with m_progressManager set to Nothing.
        ''' </summary>
        Public Overloads Sub ExportToExcel(ByVal p_gridControl As GridControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_gridControl, p_exportCaption)

            lstExport.Add(expObj)

            ExportToExcel(lstExport)

        End Sub

        Public Overloads Sub ExportToExcel(ByVal p_amc As AddModifyDisplayControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_amc, p_exportCaption)

            lstExport.Add(expObj)

            ExportToExcel(lstExport)

        End Sub

        Public Overloads Sub ExportToExcel(p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid, p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_ultraGrid, p_exportCaption)

            lstExport.Add(expObj)

            ExportToExcel(lstExport)
        End Sub
        ''' <summary>
        '''     Performs an export to Excel.
        ''' </summary>
        ''' <param name="objExport">The item to export.</param>
        ''' <param name="progressManager"></param>
        Public Overloads Sub ExportToExcel(ByVal objExport As ExportableObject, Optional ByVal progressManager As ProgressManager.ProgressBase = Nothing)
            ' Single-object wrapper: the caller's ExportableObject is placed in a one-item list
            ' and used as is.
            Dim lstExport As New List(Of ExportableBaseObject)

            lstExport.Add(objExport)

            ExportToExcel(lstExport, progressManager)
        End Sub
#End Region

#Region " XML Exports "
        ''' <summary>
        ''' Initializes the output file for an XML export.
        ''' </summary>
        ''' <remarks></remarks>
        Private Function ExportToXML_InitializeFile() As String

            Using dlgSaveXML As New System.Windows.Forms.SaveFileDialog
                With dlgSaveXML
                    .AddExtension = True
                    .ValidateNames = True
                    .Title = "Select the location to save the XML file."
                    .OverwritePrompt = True
                    .DefaultExt = "XML"
                    .CheckPathExists = True
                    .Filter = "XML File(*.XML)|*.XML"
                End With

                If dlgSaveXML.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Return dlgSaveXML.FileName
                Else
                    Return String.Empty
                End If

            End Using

        End Function

        ''' <summary>
        ''' Performs an export to XML.
        ''' </summary>
        ''' <param name="lstExport">List of <see cref="UniqueExportBase"/> objects to export.</param>
        ''' <param name="p_progressManager">The progress manager for this export.</param>
        Public Overloads Sub ExportToXML(ByVal lstExport As List(Of ExportableBaseObject), Optional ByVal p_progressManager As ProgressManager.ProgressBase = Nothing)
            If lstExport Is Nothing Then
                Return
            End If

            ' Unlike the Excel and tab methods, this stores the progress manager before the
            ' dialog, so it is replaced even when the user cancels.
            m_progressManager = p_progressManager


            FileName = ExportToXML_InitializeFile()

            If FileName = String.Empty Then
                Return
            End If

            ' The writer goes into the base's XMLWriter property, where each object's DoXMLExport
            ' writes its elements. Any existing file at the path is overwritten.
            XMLWriter = New XmlTextWriter(FileName, Nothing)

            Dim strPath As String

            Try
                XMLWriter.Formatting = Formatting.Indented
                XMLWriter.WriteStartDocument()

                ' Every exported object writes inside this single root element. The
                ' WriteEndElement after the loop closes it.
                XMLWriter.WriteStartElement("root")

                Dim eo As New ExportableObject(m_progressManager)
                ' One band step per list item. Example: three grid objects with a manager advance
                ' the band to 1, 2 and then 3.
                Dim bpiRecords As ProgressManager.BandProgressItem = eo.BeginProgress(lstExport.Count)
                Dim blnExported As Boolean = True
                For Each objProcess As Unique.CAIRS.Common.ExportBase.ExportableBaseObject In lstExport

                    ' When a progress manager exists and an item has a tree controller, the outer
                    ' band is finished and dropped before that item exports. The tree controller's
                    ' export then reports through the manager directly. After that, no item
                    ' advances a band.
                    If p_progressManager IsNot Nothing Then
                        If TypeOf objProcess Is ExportableObject Then
                            Dim expObj As ExportableObject = CType(objProcess, ExportableObject)
                            If expObj.TreeController IsNot Nothing AndAlso _
                                bpiRecords IsNot Nothing Then
                                expObj.ProgressManager = p_progressManager
                                p_progressManager.FinishProgressForBand(bpiRecords)
                                bpiRecords = Nothing
                            End If
                        End If
                    End If

                    ' blnExported changes to False once any DoXMLExport returns True. It is not
                    ' read afterwards in this method.
                    If objProcess.DoXMLExport(Me) Then
                        blnExported = False
                    End If

                    If bpiRecords IsNot Nothing Then
                        bpiRecords.CurrentRecord += 1
                        p_progressManager.UpdateProgressText()
                    End If

                Next

                ' If the item band survived the loop, a fresh one-step band is opened for the
                ' write-to-disk phase. If it was dropped for a tree controller, bpiRecords stays
                ' Nothing through UpdateProgressText and FinishProgressForBand.
                If bpiRecords IsNot Nothing Then

                    If p_progressManager IsNot Nothing Then
                        bpiRecords = p_progressManager.BeginProgressForBand(1)
                    End If
                End If
                eo.UpdateProgressText(bpiRecords, "Writing XML file to disk ...")

                XMLWriter.WriteEndElement()

                XMLWriter.WriteEndDocument()
                XMLWriter.Flush()

                eo.FinishProgressForBand(bpiRecords)

            Finally
                ' Close runs in Finally, so the file handle is released even if an object's export
                ' throws. The exception then propagates and the folder is not opened.
                XMLWriter.Close()
            End Try


            ' Opens the folder containing the saved file, not the XML file itself.
            strPath = Unique.Utilities.FileHelperFunctions.GetPathFromFullPathAndFile(FileName)

            Process.Start(strPath)

        End Sub


        ''' <summary>
        ''' Performs an export to XML.
        ''' </summary>
        ''' <param name="p_treeController">The tree controller to export items from.</param>
        ''' <param name="p_exportCaption">The caption to use (if needed) for the export.</param>
        ''' <param name="progressManager">The progress manager for this operation.</param>
        Public Overloads Sub ExportToXML(ByVal p_treeController As UniqueGridTreeController, ByVal p_exportCaption As String, _
                                         ByVal progressManager As ProgressManager.ProgressBase)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_treeController, p_exportCaption)
            ' The progress manager is set on the object here and also passed on, so the tree
            ' controller reports to the same manager once the outer band is dropped.
            expObj.ProgressManager = progressManager

            lstExport.Add(expObj)

            ExportToXML(lstExport, progressManager)

        End Sub


        Public Overloads Sub ExportToXML(ByVal p_gridControl As GridControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_gridControl, p_exportCaption)

            lstExport.Add(expObj)

            ExportToXML(lstExport)

        End Sub




        Public Overloads Sub ExportToXML(ByVal p_amc As AddModifyDisplayControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_amc, p_exportCaption)

            lstExport.Add(expObj)

            ExportToXML(lstExport)

        End Sub
        Public Overloads Sub ExportToXML(p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid, p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_ultraGrid, p_exportCaption)

            lstExport.Add(expObj)

            ExportToXML(lstExport)
        End Sub
        ''' <summary>
        '''     Performs an export to XML.
        ''' </summary>
        ''' <param name="objExport">The item to export.</param>
        ''' <param name="progressManager">The progress manager for this operation.</param>
        Public Overloads Sub ExportToXML(ByVal objExport As ExportableObject, Optional ByVal progressManager As ProgressManager.ProgressBase = Nothing)
            Dim lstExport As New List(Of ExportableBaseObject)
            ' Assigns the argument even when it is Nothing, which replaces any manager the object
            ' already held.
            objExport.ProgressManager = progressManager
            lstExport.Add(objExport)

            ExportToXML(lstExport, progressManager)
        End Sub

#End Region

#Region " PDF Exports "
        ''' <summary>
        '''     Performs an export to PDF.
        ''' </summary>
        ''' <param name="lstExport">List of items to export.</param>
        ''' <param name="printInsteadOfExport">Boolean indicating whether first the user should be prompted with
        '''     a print dialog.</param>
        ''' <param name="p_progressManager">Progress Manager for this process.</param>
        Public Overloads Sub ExportToPDF(ByVal lstExport As List(Of ExportableBaseObject), Optional ByVal printInsteadOfExport As Boolean = False, Optional ByVal p_progressManager As ProgressManager.ProgressBase = Nothing)
            If lstExport Is Nothing Then
                Return
            End If

            m_progressManager = p_progressManager


            ' A new PrintDialog is created for every PDF export. It is disposed in
            ' FinalizePDFExport when allSectionsComplete is True, or below when printing is cancelled.
            m_dlgPrinter = New System.Windows.Forms.PrintDialog()

            m_printInsteadOfExport = printInsteadOfExport

            If m_printInsteadOfExport Then
                ' A cancelled print dialog returns before BeginPDFExport. No temp file name,
                ' report document or progress band is created, and the print flag is cleared.
                If ExportToPDF_ShowPrintDialog(m_dlgPrinter) <> System.Windows.Forms.DialogResult.OK Then
                    m_dlgPrinter.Dispose()
                    m_dlgPrinter = Nothing
                    m_printInsteadOfExport = False
                    Return
                End If
            End If

            Dim secProject As Infragistics.Documents.Report.Section.ISection
            ' Sets FileName, orientation and page widths, and may prompt the user for orientation,
            ' before the base creates the report section shared by every item.
            secProject = BeginPDFExport()


            Dim eo As New ExportableObject(m_progressManager)
            Dim bpiRecords As ProgressManager.BandProgressItem = eo.BeginProgress(lstExport.Count)

            Dim blnExported As Boolean = True
            For Each new_exportable As Unique.CAIRS.Common.ExportBase.ExportableBaseObject In lstExport
                ' Each item gets this manager before DoPDFExport, so it can refer back to it
                ' during export.
                new_exportable.ExportManager = Me
                If p_progressManager IsNot Nothing Then
                    If TypeOf new_exportable Is ExportableObject Then
                        Dim expObj As ExportableObject = CType(new_exportable, ExportableObject)
                        If expObj.TreeController IsNot Nothing AndAlso _
                            bpiRecords IsNot Nothing Then
                            expObj.ProgressManager = p_progressManager
                            p_progressManager.FinishProgressForBand(bpiRecords)
                            bpiRecords = Nothing
                        End If
                    End If
                End If

                ' blnExported starts True and is passed to each item. After the first DoPDFExport
                ' that returns True, later items receive False. Example: if item 1 returns True,
                ' items 2 and 3 are called with False.
                If new_exportable.DoPDFExport(Me, secProject, blnExported) Then
                    blnExported = False
                End If

                If bpiRecords IsNot Nothing Then
                    bpiRecords.CurrentRecord += 1
                    p_progressManager.UpdateProgressText()
                End If

            Next

            ' Same band handover as the XML export: a surviving item band is replaced by a
            ' one-step band for writing the file.
            If bpiRecords IsNot Nothing Then
                If p_progressManager IsNot Nothing Then
                    bpiRecords = p_progressManager.BeginProgressForBand(1)
                End If
            End If
            eo.UpdateProgressText(bpiRecords, "Writing PDF file to disk ...")

            Try
                ' True means this list was the whole export, so FinalizePDFExport also disposes
                ' the print dialog and clears the print flag. FinishProgressForBand runs in
                ' Finally even if publishing or printing throws.
                FinalizePDFExport(True)
            Finally
                eo.FinishProgressForBand(bpiRecords)
            End Try

        End Sub

        ''' <summary>
        ''' Gets whether the default orientation of all PDFs should be landscape or portrait.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public ReadOnly Property DefaultToLandscape() As Boolean
            Get
                ' Read from the system settings on each access. ChoosePageOrientation therefore
                ' uses the current value for every export.
                Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Default PDF to Landscape", False)
            End Get

        End Property

        ''' <summary>
        ''' Gets the representation (in mm) of the maximum width (in mm) to use for landscape pages when exporting to PDF.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>The width is UniqueExportBase.LaDataWidth - this property represents that value in millimeters.</remarks>
        Public ReadOnly Property PDFLandscapeWidthSetting() As Integer
            Get
                ' Read on each access; BeginPDFExport copies it into LandscapeDataWidth for every
                ' PDF export. The second argument, 150, is passed alongside the setting name.
                Return Unique.Framework.SystemSetting.LoadStandard.GetInteger("PDF Landscape Width", 150)

            End Get
        End Property


        ''' <summary>
        ''' Gets the representation (in mm) of the maximum width (in mm) to use for portrait pages when exporting to PDF.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>The width is UniqueExportBase.PortraitDataWidth - this property represents that value in millimeters.</remarks>
        Public ReadOnly Property PDFPortraitWidthSetting() As Integer
            Get
                ' Read on each access; BeginPDFExport copies it into PortraitDataWidth for every
                ' PDF export. The second argument, 100, is passed alongside the setting name.
                Return Unique.Framework.SystemSetting.LoadStandard.GetInteger("PDF Portrait Width", 100)

            End Get
        End Property

        ''' <summary>
        ''' Gets whether the user should always be prompted to choose page orientation when doing a PDF export, in
        ''' situations where such an option wouldn't typically be presented (such as a tab printout).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public ReadOnly Property PromptForPageOrientation() As Boolean
            Get
                ' When True, ChoosePageOrientation shows an option form instead of using
                ' DefaultToLandscape silently.
                Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Prompt for PDF Page Orientation", False)
            End Get
        End Property

        ''' <summary>
        ''' Begins a PDF export.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Function BeginPDFExport() As Infragistics.Documents.Report.Section.ISection
            ' Every PDF export gets a temporary .pdf name. FinalizePDFExport publishes to it, or,
            ' when printing straight to a printer, never writes it.
            FileName = GetExportTempFileName(".pdf")

            ' Orientation and both widths are assigned before MyBase.BeginPDFExport, so the base
            ' builds the document with this run's values.
            LandscapeOrientation = ChoosePageOrientation()
            PortraitDataWidth = PDFPortraitWidthSetting
            LandscapeDataWidth = PDFLandscapeWidthSetting

            Return MyBase.BeginPDFExport()

        End Function


        ''' <summary>
        ''' Initializes the page orientation information for the export, prompting the user if needed.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function ChoosePageOrientation() As Boolean
            ' Default to whatever the system default says.
            Dim landscapeOrientation As Boolean = Me.DefaultToLandscape

            ' The current default is listed first. An empty selection keeps the default. Example:
            ' default portrait, the user picks "Landscape", and the result is True. If the form
            ' returns an empty string, the result stays False.
            If PromptForPageOrientation Then
                Using frmOptionSet As New FrmOptionSet
                    Dim lstSelectChoices As List(Of String) = New List(Of String)
                    If landscapeOrientation Then
                        lstSelectChoices.Add("Landscape")
                        lstSelectChoices.Add("Portrait")
                    Else
                        lstSelectChoices.Add("Portrait")
                        lstSelectChoices.Add("Landscape")
                    End If
                    Dim strSelectedOrientation As String
                    strSelectedOrientation = frmOptionSet.ShowSelectOption(Nothing, lstSelectChoices.ToArray)
                    If strSelectedOrientation <> String.Empty Then
                        ' Any non-empty choice other than the exact text "Landscape" gives
                        ' portrait.
                        landscapeOrientation = (strSelectedOrientation = "Landscape")
                    End If
                End Using



            End If

            Return landscapeOrientation

        End Function
        ''' <summary>
        ''' Finalizes an export to PDF.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub FinalizePDFExport(ByVal allSectionsComplete As Boolean)
            Try
                ' Printing only bypasses the PDF file when the user left Print to File unchecked.
                ' The document then goes to the chosen printer and the method returns, so no file
                ' is published or opened and the maximum-records message is not shown on that
                ' path. Finally still runs.
                If m_printInsteadOfExport Then
                    If Not m_dlgPrinter.PrintToFile Then
                        Dim printManager As Unique.CAIRS.Common.UniquePrintManager = New Unique.CAIRS.Common.UniquePrintManager(m_reportDocumentPDF)
                        printManager.Print(m_dlgPrinter.PrinterSettings)
                        Return

                    End If
                End If

                ' Reached for normal exports and for print-to-file. The report is written to the
                ' temp FileName and opened with its associated program.
                m_reportDocumentPDF.Publish(FileName, Infragistics.Documents.Report.FileFormat.PDF)
                Process.Start(FileName)

                If MaximumRecordsExceeded Then
                    ShowMaximumRecordsExceededError(CAIRSMenuForm.ExportFormat.PDF)
                End If
            Finally
                ' FileName and the report document are cleared after every call, including the
                ' printer path and failures, so a new BeginPDFExport is needed before the next
                ' section is published.
                FileName = String.Empty
                m_reportDocumentPDF = Nothing

                ' Only a call with allSectionsComplete True releases the print dialog and clears
                ' the print flag. A call with False keeps both for a later call in the same
                ' export.
                If allSectionsComplete Then
                    If m_dlgPrinter IsNot Nothing Then
                        m_dlgPrinter.Dispose()
                    End If
                    m_dlgPrinter = Nothing
                    Me.m_printInsteadOfExport = False
                End If

            End Try

        End Sub


        ''' <summary>
        '''     Performs an export to PDF.
        ''' </summary>
        ''' <param name="p_treeController">The tree controller to export items from.</param>
        ''' <param name="p_exportCaption">The caption to use (if needed) for the export.</param>
        ''' <param name="progressManager">The progress manager for this operation.</param>
        Public Overloads Sub ExportToPDF(ByVal p_treeController As UniqueGridTreeController, ByVal p_exportCaption As String, _
                                         ByVal progressManager As ProgressManager.ProgressBase)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_treeController, p_exportCaption)
            ' Set on the object as well as passed on, so a tree controller still reports progress
            ' after the outer band is dropped.
            expObj.ProgressManager = progressManager

            lstExport.Add(expObj)

            ' Passes False for printing, so this overload always produces a PDF file.
            ExportToPDF(lstExport, False, progressManager)
        End Sub

        Public Overloads Sub ExportToPDF(ByVal p_gridControl As GridControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_gridControl, p_exportCaption)

            lstExport.Add(expObj)

            ExportToPDF(lstExport)

        End Sub

        Public Overloads Sub ExportToPDF(ByVal p_amc As AddModifyDisplayControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_amc, p_exportCaption)

            lstExport.Add(expObj)

            ExportToPDF(lstExport)

        End Sub

        Public Overloads Sub ExportToPDF(p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid, p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_ultraGrid, p_exportCaption)

            lstExport.Add(expObj)

            ExportToPDF(lstExport)
        End Sub
        ''' <summary>
        ''' Exports the caller's object as a PDF file, never printing, and replaces its
        ''' ProgressManager with the argument even when that is Nothing.
        ''' </summary>
        Public Overloads Sub ExportToPDF(ByVal objExport As ExportableObject, Optional ByVal progressManager As ProgressManager.ProgressBase = Nothing)
            Dim lstExport As New List(Of ExportableBaseObject)
            objExport.ProgressManager = progressManager

            lstExport.Add(objExport)

            ExportToPDF(lstExport, False, progressManager)
        End Sub
        ''' <summary>
        ''' Reopens the same dialog with UseEXDialog set to True, which shows the extended Windows
        ''' print dialog, and returns that result.
        ''' </summary>
        Private Function ShowPrintDialog_64bit(dlgPrinter As PrintDialog) As DialogResult

            dlgPrinter.UseEXDialog = True

            Return dlgPrinter.ShowDialog()

        End Function
        Private Function ExportToPDF_ShowPrintDialog(dlgPrinter As PrintDialog) As DialogResult
            ' Only whole-document printing is offered. Print to File is allowed because
            ' FinalizePDFExport publishes a PDF when it is checked.
            dlgPrinter.AllowCurrentPage = False
            dlgPrinter.AllowSelection = False
            dlgPrinter.AllowSomePages = False
            dlgPrinter.AllowPrintToFile = True
            Dim result As DialogResult

            Dim sw As New Stopwatch
            sw.Start()
            result = dlgPrinter.ShowDialog

            sw.Stop()
            Dim elapsed As Long = sw.ElapsedMilliseconds

            ' Only a non-OK result that came back in under 150 ms opens the dialog a second time.
            ' Example: Cancel after 2000 ms is returned unchanged, while a non-OK result after 40
            ' ms shows the extended dialog and returns its result.
            If result <> Windows.Forms.DialogResult.OK Then
                If elapsed < 150 Then
                    result = ShowPrintDialog_64bit(dlgPrinter)
                End If
            End If

            Return result

        End Function

#End Region

#Region " Tab Exports "

        ''' <summary>
        ''' Initializes the output file for a tab-delimited text export.
        ''' </summary>
        ''' <remarks></remarks>
        Private Function ExportToTab_InitializeFile() As String

            Using dlgSaveTabText As New System.Windows.Forms.SaveFileDialog
                With dlgSaveTabText
                    .AddExtension = True
                    .ValidateNames = True
                    .Title = "Select the location to save the Tab-Delimited Text file."
                    .OverwritePrompt = True
                    .DefaultExt = "txt"
                    .CheckPathExists = True
                    .Filter = "Tab-Delimited Text File(*.txt)|*.txt"
                End With

                If dlgSaveTabText.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Return dlgSaveTabText.FileName
                Else
                    Return String.Empty
                End If

            End Using

        End Function

        ''' <summary>
        ''' Performs an export to tab-delimited text.
        ''' </summary>
        ''' <param name="lstExport">List of <see cref="UniqueExportBase"/> objects to export.</param>
        ''' <param name="p_progressManager">Progress manager to update as we progress through this operation.</param>
        Public Overloads Sub ExportToTab(ByVal lstExport As List(Of ExportableBaseObject), Optional ByVal p_progressManager As ProgressManager.ProgressBase = Nothing)
            If lstExport Is Nothing Then
                Return
            End If

            ' Stored before the dialog, so a cancelled tab export still replaces the manager from
            ' the previous run.
            m_progressManager = p_progressManager

            ' Determine our file name.
            FileName = ExportToTab_InitializeFile()
            If FileName = String.Empty Then
                Exit Sub
            End If

            Dim strPath As String

            ' FileMode.Create truncates an existing file, which the dialog's overwrite prompt has
            ' already confirmed. The writer goes into the base's TextFileWriter property, where
            ' each object's DoTabTextExport writes its rows.
            Using fsFile As New FileStream(FileName, FileMode.Create, FileAccess.Write)
                TextFileWriter = New StreamWriter(fsFile)

                Try

                    Dim eo As New ExportableObject(m_progressManager)
                    Dim bpiRecords As ProgressManager.BandProgressItem = eo.BeginProgress(lstExport.Count)
                    Dim blnExported As Boolean = True
                    For Each new_exportable As Unique.CAIRS.Common.ExportBase.ExportableBaseObject In lstExport

                        ' Same tree-controller handover as the XML and PDF loops: the outer band
                        ' is finished and dropped before an item with a tree controller exports.
                        If p_progressManager IsNot Nothing Then
                            If TypeOf new_exportable Is ExportableObject Then
                                Dim expObj As ExportableObject = CType(new_exportable, ExportableObject)
                                If expObj.TreeController IsNot Nothing AndAlso _
                                    bpiRecords IsNot Nothing Then
                                    expObj.ProgressManager = p_progressManager
                                    p_progressManager.FinishProgressForBand(bpiRecords)
                                    bpiRecords = Nothing
                                End If
                            End If
                        End If


                        ' blnExported changes to False once any DoTabTextExport returns True. It
                        ' is not read afterwards in this method.
                        If new_exportable.DoTabTextExport(Me) Then
                            blnExported = False
                        End If

                        If bpiRecords IsNot Nothing Then
                            bpiRecords.CurrentRecord += 1
                            p_progressManager.UpdateProgressText()
                        End If
                    Next

                    ' A surviving item band is replaced by a one-step band for the flush to disk.
                    If bpiRecords IsNot Nothing Then
                        If p_progressManager IsNot Nothing Then
                            bpiRecords = p_progressManager.BeginProgressForBand(1)
                        End If
                    End If
                    eo.UpdateProgressText(bpiRecords, "Writing Tab file to disk ...")

                    TextFileWriter.Flush()

                    eo.FinishProgressForBand(bpiRecords)

                Finally
                    ' Closing the writer in Finally releases the file even if an export throws.
                    ' The Using block then disposes the FileStream.
                    TextFileWriter.Close()
                End Try
            End Using

            ' Opens the folder containing the text file, not the file itself.
            strPath = Unique.Utilities.FileHelperFunctions.GetPathFromFullPathAndFile(FileName)

            Process.Start(strPath)

        End Sub
        ''' <summary>
        ''' Performs an export to tab-delimited text.
        ''' </summary>
        ''' <param name="p_treeController">The tree controller to export items from.</param>
        ''' <param name="p_exportCaption">The caption to use (if needed) for the export.</param>
        Public Overloads Sub ExportToTab(ByVal p_treeController As UniqueGridTreeController, ByVal p_exportCaption As String, _
                                         ByVal progressManager As ProgressManager.ProgressBase)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_treeController, p_exportCaption)
            expObj.ProgressManager = progressManager
            lstExport.Add(expObj)

            ExportToTab(lstExport, progressManager)

        End Sub

        Public Overloads Sub ExportToTab(ByVal p_gridControl As GridControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_gridControl, p_exportCaption)

            lstExport.Add(expObj)

            ExportToTab(lstExport)

        End Sub

        Public Overloads Sub ExportToTab(ByVal p_amc As AddModifyDisplayControl, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_amc, p_exportCaption)

            lstExport.Add(expObj)

            ExportToTab(lstExport)

        End Sub

        Public Overloads Sub ExportToTab(ByVal p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_exportCaption As String)
            Dim lstExport As New List(Of ExportableBaseObject)
            Dim expObj As New ExportableObject(p_ultraGrid, p_exportCaption)

            lstExport.Add(expObj)

            ExportToTab(lstExport)

        End Sub


        ''' <summary>
        ''' Performs an export to tab-delimited text.
        ''' </summary>
        ''' <param name="objExport">The item to export.</param>
        ''' <param name="progressManager">The progress manager for this operation.</param>
        Public Overloads Sub ExportToTab(ByVal objExport As ExportableObject, Optional ByVal progressManager As ProgressManager.ProgressBase = Nothing)
            Dim lstExport As New List(Of ExportableBaseObject)
            ' Assigns the argument even when it is Nothing, replacing any manager the object
            ' already held.
            objExport.ProgressManager = progressManager
            lstExport.Add(objExport)

            ExportToTab(lstExport, progressManager)
        End Sub
#End Region

        ''' <summary>
        ''' Clears MaximumRecordsExceeded before showing the message, so the flag does not carry
        ''' into the next export. PDF gets advice about hiding columns. Excel states the row limit
        ''' from ExcelMaxRows for the current template setting. All other formats get the generic
        ''' text.
        ''' </summary>
        Private Sub ShowMaximumRecordsExceededError(whichFormat As CAIRSMenuForm.ExportFormat)

            MaximumRecordsExceeded = False
            If whichFormat = CAIRSMenuForm.ExportFormat.PDF Then
                DisplayMessage.ShowMessage("The maximum number of records to export was exceeded.  Some data was not exported." & vbCrLf & vbCrLf & _
                              "Using search criteria is recommended to decrease the number of rows to export." & vbCrLf & vbCrLf & _
                  "The amount of data that can be exported is determined not only by the number of rows in the data, but also by the number of columns.  To export more rows, please hide any columns that do not need to be included in the exported data, if possible.", MsgBoxStyle.Information, Nothing)
            ElseIf whichFormat = CAIRSMenuForm.ExportFormat.Excel Then
                DisplayMessage.ShowMessage("The maximum number of records to export was exceeded.  Some data was not exported.  The number of rows that can be exported, including headings, is " & ExportableBaseObject.ExcelMaxRows(ExportingCustomTemplate) & "." & vbCrLf & vbCrLf & _
                                           "Using search criteria is recommended to decrease the number of rows to export.", MsgBoxStyle.Information, Nothing)
            Else
                DisplayMessage.ShowMessage("The maximum number of records to export was exceeded.  Some data was not exported." & vbCrLf & vbCrLf & _
              "Using search criteria is recommended to decrease the number of rows to export.", MsgBoxStyle.Information, Nothing)
            End If

        End Sub

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' The disposing branch has no work, so disposal only sets disposedValue. Repeat calls
            ' change nothing.
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Do not change or add Overridable to these methods.
        ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' SuppressFinalize is called even though this class declares no finalizer; it has no
            ' effect on disposal here.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region


    End Class


End Namespace
