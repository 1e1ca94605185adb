' Matches vendor media import files (delimited, fixed-width, CSV and XLSX) against template rows
' and builds data previews and masked previews for them. GetFileList and GetFileInfo wrap each
' file in an ImportFileInfo, which can hold the file's first line. FindMatchingTemplate and
' FindAllMatchingTemplates move TemplateTableHelper.CurrentRow over every template row and call
' MediaFileMatchesTemplate, which checks the extension and then runs a header or column-count test
' chosen by media type. InitializeDataPreviews copies template settings into a PreviewData and
' fills its preview table and raw text, and ApplyMaskToPreview later rewrites masked and duration
' columns of the preview. InitializeDataPreviews and CreateFixedWidthString store the PreviewData
' in the instance field m_previewData, which the flat-file worker and AddRowFromArray read, so
' overlapping preview calls on one instance would share that field.
Imports Unique.CoreBase
Imports Unique.CoreBase.DataAccess
Imports Unique.CoreBase.Table
Imports System.Data.SqlClient
Imports Unique.Utilities.ValidationMessageHelper
Imports Unique.DTO
Imports Unique.Utilities.EnumerationHelper
Imports Unique.Utilities

Public Class VendorMediaHelper

	''' <summary>
	''' CSV previews join and split their header captions on this character, so a caption that
	''' contains "|" splits into extra header entries: captions "A" and "B|C" become "A|B|C", which
	''' gives three HeaderArray entries for two table columns.
	''' </summary>
	Private Const DelimiterCSV As String = "|"

	''' <summary>
	''' Name of the DataTable built by the flat-file preview.
	''' </summary>
	Public Const TableNameFormattedPreview As String = "Formatted_Preview"
	''' <summary>
	''' ApplyMaskToPreview looks up the preview table in its DataSet by this name.
	''' </summary>
	Public Const TableNameMaskedPreview As String = "Masked_Preview"
	''' <summary>
	''' Default column names add a 1-based index to this prefix, so the first column is
	''' "Import_Column_1"; the CSV reader is given the same prefix so that its column names match.
	''' </summary>
	Public Const DefaultColumnNamePrefix As String = "Import_Column_"

#Region " Media File "
	''' <summary>
	''' Holds the result of one preview: the parsed preview table, the raw text and the header and
	''' column layout taken from the template and the file. InitializeDataPreviews and the match
	''' checks fill it; Dispose releases the preview table.
	''' </summary>
	Public Class PreviewData
		Implements IDisposable

		Public PreviewSuccessful As Boolean
		Public NeedRefresh As Boolean

		Public RawDisplayData As String
		Public HasHeader As Boolean
		Public HeaderString As String
		''' <summary>
		''' One entry per preview column, including the padding slots added for ExtraColumns.
		''' </summary>
		Public HeaderArray As String()
		Public DtFormatPreview As DataTable
		''' <summary>
		''' Counts the columns found in the file; the flat-file preview leaves ExtraColumns out of
		''' this count.
		''' </summary>
		Public ColumnCount As Integer
		Public FileArray As String()
		Public Delimiter As String
		''' <summary>
		''' Set by the flat-file preview when a row has more fields than ColumnCount plus
		''' ExtraColumns; the preview table is dropped when this happens.
		''' </summary>
		Public ErrorFormattingColumns As String
		Public ExtraColumns As Integer
		Public IsFixedWidth As Boolean
		''' <summary>
		''' Comma-separated column widths such as "4,4,3", read by SplitForFixedWidth.
		''' </summary>
		Public FixedWidthString As String
		Public SheetNumber As System.Nullable(Of Short)

		#Region "IDisposable Support"
		Private disposedValue As Boolean = False

		''' <summary>
		''' The preview table is disposed only when disposing is True, but RawDisplayData is cleared
		''' in both cases. disposedValue makes any later call do nothing.
		''' </summary>
		Protected Overridable Sub Dispose(ByVal disposing As Boolean)
			If Not Me.disposedValue Then
				If disposing Then
					If Me.DtFormatPreview IsNot Nothing Then
						Me.DtFormatPreview.Dispose()
						Me.DtFormatPreview = Nothing
					End If
				End If

				Me.RawDisplayData = String.Empty
			End If
			Me.disposedValue = True
		End Sub

		' This code added by Visual Basic to correctly implement the disposable pattern.
		Public Sub Dispose() Implements IDisposable.Dispose
			' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub
		#End Region

	End Class

	''' <summary>
	''' Location, size and optionally the first line of one import file, used for template matching.
	''' </summary>
	Public Class ImportFileInfo
		Public FileName As String
		Public Path As String
		Public FullPathAndName As String
		Public Extension As String

		Public SizeInBytes As Long

		Public RawFileHeading As String

		Public VendorMediaImportFileGUID As Guid

		''' <summary>
		''' Only the ".xlsx" suffix counts, compared case-insensitively, so a ".xls" file returns
		''' False.
		''' </summary>
		Public ReadOnly Property IsExcelFile As Boolean
			Get
				Return Me.FullPathAndName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase)
			End Get
		End Property

		''' <summary>
		''' This overload does not read the file size, so SizeInBytes stays 0.
		''' </summary>
		Public Sub LoadFileInfo(ByVal p_fullPathAndFileName As String, ByVal includeHeading As Boolean)
			Me.FullPathAndName = p_fullPathAndFileName
			Me.FileName = Unique.Utilities.FileHelperFunctions.ReturnFileNameFromFullPath(p_fullPathAndFileName, True)
			Me.Path = Unique.Utilities.FileHelperFunctions.GetPathFromFullPathAndFile(p_fullPathAndFileName)
			Me.Extension = Unique.Utilities.FileHelperFunctions.ReturnFileExtensionFromFileName(Me.FileName)
			If includeHeading Then
				Me.LoadRawFileHeading()
			End If
		End Sub
		''' <summary>
		''' Unlike the full-path overload, this one reads the file size from disk, so the file must
		''' exist.
		''' </summary>
		Public Sub LoadFileInfo(ByVal p_path As String, ByVal p_fileName As String, ByVal includeHeading As Boolean)
			Me.Path = p_path
			Me.FileName = p_fileName
			Me.FullPathAndName = Unique.Utilities.FileHelperFunctions.CombinePathAndFileName(Me.Path, Me.FileName)
			Me.SizeInBytes = Utilities.FileHelperFunctions.GetSizeOfFile(Me.FullPathAndName)
			Me.Extension = Unique.Utilities.FileHelperFunctions.ReturnFileExtensionFromFileName(Me.FileName)
			If includeHeading Then
				Me.LoadRawFileHeading()
			End If
		End Sub
		''' <summary>
		''' Reads only the first line, trimmed at both ends; the loop body runs at most once and an
		''' empty file leaves String.Empty. The flat-file match compares against this trimmed text,
		''' so leading or trailing spaces in the file's header are not part of the comparison.
		''' </summary>
		Public Sub LoadRawFileHeading()
			Me.RawFileHeading = String.Empty
			Using rdr As IO.StreamReader = New IO.StreamReader(Me.FullPathAndName, True)
				Do While rdr.EndOfStream = False
					Me.RawFileHeading = Trim(rdr.ReadLine)
					Exit Do
				Loop
			End Using

		End Sub
	End Class

#End Region

#Region " Template "
	''' <summary>
	''' Cursor over the template table. Column ordinals are looked up once in the constructor, and
	''' each typed property reads its column from CurrentRow, so CurrentRow must be set before any
	''' property or TransferToDTO is used.
	''' </summary>
	Public Class TemplateTableHelper

		Private m_schTemplate As Schema.VendorMediaImportTemplate
		Private m_dtTemplate As DataTable

		Private m_dtDelimiter As DataTable
		Private m_lstDelimiter As Dictionary(Of Guid, String)

		''' <summary>
		''' Both the template table and the delimiter drop-down table are found by name in the
		''' DataSet. A column missing from the template table makes Columns(name) return Nothing,
		''' and the Ordinal call then throws.
		''' </summary>
		Public Sub New(ByVal schTemplate As Schema.VendorMediaImportTemplate, ByVal dsTemplate As DataSet)
			Me.m_schTemplate = schTemplate
			Me.m_dtTemplate = dsTemplate.Tables(schTemplate.TableName)

			Me.m_dtDelimiter = dsTemplate.Tables(Display.Properties.DropDownTableName(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.DelimiterGUID, False)))
			BuildDelimiterList()

			Me.PosGUID = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.GUID, False)).Ordinal
			Me.PosTemplateName = Me.m_dtTemplate.Columns(Me.m_schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Template_Name, False)).Ordinal
			Me.PosVendorGUID = Me.m_dtTemplate.Columns(Me.m_schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.VendorGUID, False)).Ordinal
			Me.PosDelimiterGUID = Me.m_dtTemplate.Columns(Me.m_schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.DelimiterGUID, False)).Ordinal
			Me.PosMediaType = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Media_Type, False)).Ordinal
			Me.PosDefaultCallTypeGUID = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.DefaultCallTypeGUID, False)).Ordinal
			Me.PosImportType = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Import_Type, False)).Ordinal
			Me.PosFileHasHeader = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.File_Has_Header, False)).Ordinal
			Me.PosFileHeaderString = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.File_Header_String, False)).Ordinal
			Me.PosFileNameExtension = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.File_Name_Extension, False)).Ordinal
			Me.PosFileColumnCount = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.File_Column_Count, False)).Ordinal
			Me.PosDisabled = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Disabled, False)).Ordinal
			Me.PosSheetNumber = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Sheet_Number, False)).Ordinal
			Me.PosFixedWidthString = Me.m_dtTemplate.Columns(schTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Fixed_Width_String, False)).Ordinal
		End Sub

		''' <summary>
		''' Takes the DataSet from the model's HashTable under the key "DataSet" and uses a new
		''' template schema.
		''' </summary>
		Public Sub New(ByVal modelTemplate As Utilities.ModelState)
			Me.New(New Schema.VendorMediaImportTemplate, DirectCast(modelTemplate.HashTable.Item("DataSet"), DataSet))
		End Sub


		Public ReadOnly Property DtTemplate As DataTable
			Get
				Return Me.m_dtTemplate
			End Get
		End Property
		Public ReadOnly Property LstDelimiter As Dictionary(Of Guid, String)
			Get
				Return Me.m_lstDelimiter
			End Get
		End Property
		''' <summary>
		''' Maps each delimiter's ValueKEY GUID to its Value text. Dictionary.Add throws if two rows
		''' share a key.
		''' </summary>
		Private Sub BuildDelimiterList()
			Me.m_lstDelimiter = New Dictionary(Of Guid, String)
			Dim pos_ValueKEY As Integer = Me.m_dtDelimiter.Columns("ValueKEY").Ordinal
			Dim pos_ValueDisp As Integer = Me.m_dtDelimiter.Columns(Schema.VendorMediaImportDelimeter.Fields.Value.ToString).Ordinal
			For Each dr As DataRow In Me.m_dtDelimiter.Rows
				Me.m_lstDelimiter.Add(Utilities.GuidHelper.ObjectToGuid(dr(pos_ValueKEY)), dr(pos_ValueDisp).ToString)
			Next
		End Sub
		Private m_drCurrent As DataRow
		Public Property CurrentRow As DataRow
			Get
				Return Me.m_drCurrent
			End Get
			Set(ByVal value As DataRow)
				Me.m_drCurrent = value
			End Set
		End Property
		Public PosGUID As Integer
		Public ReadOnly Property GUID As Guid
			Get
				' CType throws on DBNull, so every template row must have a GUID.
				Return CType(Me.m_drCurrent(Me.PosGUID), Guid)
			End Get
		End Property

		Public PosTemplateName As Integer
		Public ReadOnly Property TemplateName As String
			Get
				Return Me.m_drCurrent(Me.PosTemplateName).ToString
			End Get
		End Property
		Public PosVendorGUID As Integer
		Public ReadOnly Property VendorGUID As Guid
			Get
				' A null vendor reads as Guid.Empty instead of throwing.
				If Me.m_drCurrent.IsNull(Me.PosVendorGUID) Then
					Return Guid.Empty
				Else
					Return DirectCast(Me.m_drCurrent(Me.PosVendorGUID), Guid)
				End If
			End Get
		End Property

		Public PosDelimiterGUID As Integer
		Public ReadOnly Property DelimiterGUID As Guid
			Get
				If Me.m_drCurrent.IsNull(Me.PosDelimiterGUID) Then
					Return Guid.Empty
				Else
					Return CType(Me.m_drCurrent(Me.PosDelimiterGUID), Guid)
				End If
			End Get
		End Property
		''' <summary>
		''' Returns an empty string when no delimiter is set. A GUID that is set but not in the
		''' drop-down list makes the dictionary indexer throw KeyNotFoundException.
		''' </summary>
		Public Function GetDelimiterAsString() As String
			Dim delmiterGUID As Guid = Me.DelimiterGUID
			If delmiterGUID = Guid.Empty Then
				Return String.Empty
			Else
				Return Me.LstDelimiter(delmiterGUID)
			End If
		End Function

		Public PosMediaType As Integer
		Public ReadOnly Property MediaType As Unique.DTO.Table.VendorMediaImportTemplate.MediaType
			Get
				' The stored number is cast straight to the enum with no range check.
				Return CType(Me.m_drCurrent(Me.PosMediaType), Unique.DTO.Table.VendorMediaImportTemplate.MediaType)
			End Get
		End Property
		Public PosDefaultCallTypeGUID As Integer
		Public ReadOnly Property DefaultCallTypeGUID As Guid
			Get
				If Me.m_drCurrent.IsNull(Me.PosDefaultCallTypeGUID) Then
					Return Guid.Empty
				Else
					Return DirectCast(Me.m_drCurrent(Me.PosDefaultCallTypeGUID), Guid)
				End If
			End Get
		End Property
		Public PosImportType As Integer
		Public ReadOnly Property ImportType As Unique.DTO.Table.VendorMediaImportTemplate.ImportType
			Get
				Return CType(Me.m_drCurrent(Me.PosImportType), Unique.DTO.Table.VendorMediaImportTemplate.ImportType)
			End Get
		End Property
		Public PosFileHasHeader As Integer
		Public ReadOnly Property FileHasHeader As Boolean
			Get
				' CType throws on DBNull, unlike Disabled, which goes through TryBoolean with
				' False as the fallback.
				Return CType(Me.m_drCurrent(Me.PosFileHasHeader), Boolean)
			End Get
		End Property
		Public PosFileHeaderString As Integer
		Public ReadOnly Property FileHeaderString As String
			Get
				Return Me.m_drCurrent(Me.PosFileHeaderString).ToString
			End Get
		End Property
		Public PosFileNameExtension As Integer
		Public ReadOnly Property FileNameExtension As String
			Get
				Return Me.m_drCurrent(Me.PosFileNameExtension).ToString
			End Get
		End Property

		Public PosDisabled As Integer
		Public ReadOnly Property Disabled As Boolean
			Get
				Return Utilities.ConvHelper.TryBoolean(Me.m_drCurrent(Me.PosDisabled), False)
			End Get
		End Property
		Public PosFileColumnCount As Integer
		Public ReadOnly Property FileColumnCount As Short
			Get
				' CType throws on DBNull, so the column count must be filled in for every
				' template.
				Return CType(Me.m_drCurrent(Me.PosFileColumnCount), Short)
			End Get
		End Property

		Public PosSheetNumber As Integer
		Public ReadOnly Property SheetNumber As System.Nullable(Of Short)
			Get
				' TryShort returns a Nullable, so a missing sheet number passes through as
				' Nothing.
				Return Utilities.ConvHelper.TryShort(Me.m_drCurrent(Me.PosSheetNumber))
			End Get
		End Property

		Public PosFixedWidthString As Integer
		Public ReadOnly Property FixedWidthString As String
			Get
				Return Utilities.StringManip.ObjectToString(Me.m_drCurrent(Me.PosFixedWidthString))
			End Get
		End Property

		''' <summary>
		''' Copies the current row into a DTO so the values survive after CurrentRow moves on. The
		''' enum values are stored as Byte.
		''' </summary>
		Public Function TransferToDTO() As Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic
			Dim dto As New Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic

			dto.GUID = Me.GUID
			dto.TemplateName = Me.TemplateName
			dto.VendorGUID = Me.VendorGUID
			dto.DelimiterGUID = Me.DelimiterGUID
			dto.Disabled = Me.Disabled
			dto.FileColumnCount = Me.FileColumnCount
			dto.FileHasHeader = Me.FileHasHeader
			dto.FileHeaderString = Me.FileHeaderString
			dto.FileNameExtension = Me.FileNameExtension
			dto.ImportType = CType(Me.ImportType, Byte)
			dto.MediaType = CType(Me.MediaType, Byte)
			dto.SheetNumber = Me.SheetNumber

			dto.FixedWidthString = Me.FixedWidthString

			Return dto
		End Function

	End Class
	''' <summary>
	''' Checks run in this order: a current row must exist, then the file name must end with the
	''' template's extension (compared case-insensitively, so ".txt" matches "calls.TXT"; an empty
	''' extension allows any name), then the header or column-count test. Any exception, including
	''' the ApplicationException for an unknown media type or a failed file read, makes the result
	''' False, so a bad template or file simply does not match.
	''' </summary>
	Public Function MediaFileMatchesTemplate(ByVal fileInfo As ImportFileInfo, ByVal templateHelper As TemplateTableHelper) As Boolean

		Try
			If templateHelper.CurrentRow Is Nothing Then
				Return False
			End If
			If templateHelper.FileNameExtension <> String.Empty Then
				If fileInfo.FileName.EndsWith(templateHelper.FileNameExtension, StringComparison.OrdinalIgnoreCase) = False Then
					Return False
				End If
			End If
			If MediaFileMatchesTemplate_CompareHeader(fileInfo, templateHelper) = False Then
				Return False
			End If

			Return True

		Catch ex As Exception
			Return False
		End Try

	End Function
	Private Function MediaFileMatchesTemplate_CompareHeader(ByVal fileInfo As ImportFileInfo, ByVal templateHelper As TemplateTableHelper) As Boolean
		' Delimited and fixed-width files are compared using the first line already loaded into
		' RawFileHeading, while CSV and XLSX files are opened again through their readers.
		Select Case templateHelper.MediaType
			Case Unique.DTO.Table.VendorMediaImportTemplate.MediaType.Delimited_File
				Return MediaFileMatchesTemplate_CompareHeader_FlatFile(fileInfo, templateHelper)
			Case Unique.DTO.Table.VendorMediaImportTemplate.MediaType.CSV
				Return MediaFileMatchesTemplate_CompareHeader_CSVFile(fileInfo, templateHelper)
			Case Unique.DTO.Table.VendorMediaImportTemplate.MediaType.Fixed_Width
				Return MediaFileMatchesTemplate_CompareHeader_FlatFile(fileInfo, templateHelper)
			Case Unique.DTO.Table.VendorMediaImportTemplate.MediaType.XLSX
				Return MediaFileMatchesTemplate_CompareHeader_XLSXFile(fileInfo, templateHelper)
			Case Else
				Throw New ApplicationException("Unrecognized format for media header comparison: " & templateHelper.MediaType.ToString)
		End Select
	End Function

	''' <summary>
	''' With a header, the first sheet row is read through the same preview code, which joins the
	''' captions with tabs. A match needs the exact template header, or a header that starts with it
	''' and ends with a tab. For example, template "A\tB" matches "A\tB\t", whose last caption is
	''' empty. Without a header, the sheet needs at least FileColumnCount columns, and more are
	''' allowed.
	''' </summary>
	Private Function MediaFileMatchesTemplate_CompareHeader_XLSXFile(ByVal fileInfo As ImportFileInfo, ByVal templateHelper As TemplateTableHelper) As Boolean

		If templateHelper.FileHasHeader Then
			' ExtraColumns keeps its default of 0 here, so the header string holds only the
			' sheet's own columns.
			Dim pd As New PreviewData With {.FileArray = New String() {fileInfo.FullPathAndName}, .HasHeader = templateHelper.FileHasHeader, .SheetNumber = templateHelper.SheetNumber}
			Me.InitializeDataPreviews_DoWork_XLSXFile(pd, 1)
			If templateHelper.FileHeaderString = pd.HeaderString Then
				'ok
			Else
				If pd.HeaderString.StartsWith(templateHelper.FileHeaderString) Then
					If pd.HeaderString.EndsWith(vbTab) Then
						'ok
					Else
						Return False
					End If
				Else
					Return False
				End If
			End If
		Else
			Dim transfer As New Unique.DataFile.XLSX.Reader.TransferToDataset
			Dim importDataset As DataSet = transfer.DoTransfer(fileInfo.FullPathAndName, 1, templateHelper.SheetNumber)
			Dim table As DataTable = importDataset.Tables(0)
			Dim iColumnCount As Integer = table.Columns.Count
			If templateHelper.FileColumnCount > iColumnCount Then
				Return False
			Else
				'ok
			End If
		End If

		Return True

	End Function

	''' <summary>
	''' With a header, the template header must equal the trimmed first line exactly, so
	''' ImportFileInfo must have been loaded with includeHeading True. Without a header, the first
	''' line is split and the number of pieces must equal FileColumnCount exactly, unlike the CSV
	''' and XLSX checks, which allow extra columns. For example, "a,b,c" with "," gives 3 pieces and
	''' matches a count of 3 but not 4.
	''' </summary>
	Private Function MediaFileMatchesTemplate_CompareHeader_FlatFile(ByVal fileInfo As ImportFileInfo, ByVal templateHelper As TemplateTableHelper) As Boolean

		If templateHelper.FileHasHeader Then
			If templateHelper.FileHeaderString <> fileInfo.RawFileHeading Then
				Return False
			Else
				'ok
			End If
		Else
			Dim delimiter As String = templateHelper.GetDelimiterAsString
			Dim dataArray As String() = Nothing
			If templateHelper.MediaType = Unique.DTO.Table.VendorMediaImportTemplate.MediaType.Fixed_Width Then
				' If the line is shorter than the sum of the widths, Substring throws, and
				' MediaFileMatchesTemplate turns that into no match.
				dataArray = SplitForFixedWidth(fileInfo.RawFileHeading, templateHelper.FixedWidthString)
			Else
				If String.IsNullOrEmpty(delimiter) Then
					If templateHelper.MediaType = Unique.DTO.Table.VendorMediaImportTemplate.MediaType.XLSX Then
						delimiter = vbTab
					ElseIf templateHelper.MediaType = Unique.DTO.Table.VendorMediaImportTemplate.MediaType.CSV Then
						delimiter = Chr(34) & "," & Chr(34)
					Else
						' A delimited template without a delimiter throws, and the caller turns
						' that into no match.
						Throw New ApplicationException("Invalid template, " & templateHelper.TemplateName & ".  There must be a delimiter specified for this template.")
					End If
				End If
				' Microsoft.VisualBasic.Split returns one empty element for an empty line, so an
				' empty first line counts as one column.
				dataArray = Split(fileInfo.RawFileHeading, delimiter)
			End If
			If dataArray.Length = templateHelper.FileColumnCount Then
				'ok
			Else
				Return False
			End If
		End If

		Return True

	End Function
	''' <summary>
	''' With a header, the pipe-joined captions from the CSV preview must equal the template header
	''' exactly, with no trailing-tab allowance as in XLSX. Without a header, one row is read and
	''' the file needs at least FileColumnCount columns.
	''' </summary>
	Private Function MediaFileMatchesTemplate_CompareHeader_CSVFile(ByVal fileInfo As ImportFileInfo, ByVal templateHelper As TemplateTableHelper) As Boolean

		If templateHelper.FileHasHeader Then
			Dim pd As New PreviewData With {.FileArray = New String() {fileInfo.FullPathAndName}, .HasHeader = templateHelper.FileHasHeader}
			Me.InitializeDataPreviews_DoWork_CSVFile(pd, 1)
			If templateHelper.FileHeaderString = pd.HeaderString Then
				Return True
			Else
				Return False
			End If
		Else
			Dim transfer As New Unique.DataFile.CSV.Reader.TransferToDataTable
			Dim importDataset As DataTable = transfer.DoTransfer(fileInfo.FullPathAndName, 1, False)
			Dim iColumnCount As Integer = importDataset.Columns.Count
			If templateHelper.FileColumnCount > iColumnCount Then
				Return False
			Else
				'ok
			End If
		End If

		Return True

	End Function

	Public Function TransferTemplateDataToList(ByVal dtTemplate As DataTable) As Dictionary(Of Guid, DataRow)
		Return Unique.Utilities.ADOMod.TransferDataTableToDictionary(dtTemplate, "GUID")
	End Function
	''' <summary>
	''' Tests every row and leaves CurrentRow on the last row. Each match is copied to a DTO at once
	''' because CurrentRow moves on the next pass. Disabled templates are not skipped.
	''' </summary>
	Public Function FindAllMatchingTemplates(ByVal file As ImportFileInfo, ByVal templateHelper As TemplateTableHelper) As List(Of Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic)
		Dim lstMatchingTemplates As New List(Of Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic)
		For Each row As DataRow In templateHelper.DtTemplate.Rows
			templateHelper.CurrentRow = row
			If MediaFileMatchesTemplate(file, templateHelper) Then
				Dim dto As Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic = templateHelper.TransferToDTO
				lstMatchingTemplates.Add(dto)
			End If
		Next
		Return lstMatchingTemplates
	End Function
	''' <summary>
	''' Returns the first matching row in table order, or Nothing. CurrentRow is left on that row,
	''' or on the last row when none matches.
	''' </summary>
	Public Function FindMatchingTemplate(ByVal file As ImportFileInfo, ByVal templateHelper As TemplateTableHelper) As DataRow
		For Each row As DataRow In templateHelper.DtTemplate.Rows
			templateHelper.CurrentRow = row
			If MediaFileMatchesTemplate(file, templateHelper) Then
				Return row
			End If
		Next
		Return Nothing
	End Function
	''' <summary>
	''' Builds a new TemplateTableHelper, and so rebuilds the delimiter list, on every call.
	''' </summary>
	Public Function FindMatchingTemplate(ByVal file As ImportFileInfo, ByVal dsTemplate As DataSet, ByVal schTemplate As Schema.VendorMediaImportTemplate) As DataRow
		Dim templateHelper As New TemplateTableHelper(schTemplate, dsTemplate)
		Return Me.FindMatchingTemplate(file, templateHelper)
	End Function

	''' <summary>
	''' FileArray(0) of the PreviewData must already name the file. The header flag, ExtraColumns
	''' (null becomes 0), the delimiter and the fixed-width settings are copied from the template
	''' row before the media-specific worker runs. The CSV and XLSX workers then replace Delimiter
	''' with "|" and a tab. A media type not listed below leaves DtFormatPreview as Nothing.
	''' </summary>
	Public Sub InitializeDataPreviews(ByVal p_previewData As PreviewData, ByVal drTemplate As DataRow, ByVal schTemplate As Unique.CAIRS.Common.Schema.VendorMediaImportTemplate, ByVal previewRowCount As Integer, ByVal dtDelimiter As DataTable, ByVal delimiterKeyField As String)
		Me.m_previewData = p_previewData
		Me.m_schTemplate = schTemplate

		Dim mediaTypeField As String = schTemplate.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplate.Fields.Media_Type, False)
		Dim delimiterField As String = schTemplate.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplate.Fields.DelimiterGUID, False)
		Dim headerField As String = schTemplate.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplate.Fields.File_Has_Header, False)

		p_previewData.HasHeader = CType(drTemplate(headerField), Boolean)

		Dim extraColumnsField As String = schTemplate.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplate.Fields.Extra_Columns, False)
		If drTemplate.IsNull(extraColumnsField) Then
			p_previewData.ExtraColumns = 0
		Else
			p_previewData.ExtraColumns = CType(drTemplate(extraColumnsField), Integer)
		End If

		'Region Identify Media Type
		Dim mediaType As DTO.Table.VendorMediaImportTemplate.MediaType = CType(drTemplate(mediaTypeField), Unique.DTO.Table.VendorMediaImportTemplate.MediaType)

		'Region Get delimeter helper
		Dim delimiterGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(drTemplate(delimiterField))
		' Resolves to an empty string when the GUID is empty or not found in the drop-down table.
		p_previewData.Delimiter = GetDelimiterString(delimiterGUID, dtDelimiter, delimiterKeyField)
		Dim fixedWidthStringField As String = schTemplate.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplate.Fields.Fixed_Width_String, False)
		p_previewData.IsFixedWidth = (mediaType = DTO.Table.VendorMediaImportTemplate.MediaType.Fixed_Width)
		If drTemplate.IsNull(fixedWidthStringField) Then
			p_previewData.FixedWidthString = String.Empty
		Else
			p_previewData.FixedWidthString = CType(drTemplate(fixedWidthStringField), String)
		End If
		'End Region

		If Me.m_previewData.DtFormatPreview IsNot Nothing Then
			' Disposing the earlier table here keeps a re-preview from leaving the old table live;
			' the flat-file worker creates a new one only when it reads a first line.
			Me.m_previewData.DtFormatPreview.Dispose()
			Me.m_previewData.DtFormatPreview = Nothing
		End If

		Select Case mediaType
			Case DTO.Table.VendorMediaImportTemplate.MediaType.Delimited_File, DTO.Table.VendorMediaImportTemplate.MediaType.Fixed_Width
				' Delimited and fixed-width files share one worker, which uses FixedWidthString
				' when IsFixedWidth is set and the delimiter otherwise.
				Me.InitializeDataPreviews_DoWork_FlatFile(previewRowCount)
			Case DTO.Table.VendorMediaImportTemplate.MediaType.CSV
				Me.InitializeDataPreviews_DoWork_CSVFile(Me.m_previewData, previewRowCount)
			Case DTO.Table.VendorMediaImportTemplate.MediaType.XLSX
				Dim sheetNumberField As String = schTemplate.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplate.Fields.Sheet_Number, False)
				Me.m_previewData.SheetNumber = Utilities.ConvHelper.TryShort(drTemplate(sheetNumberField))
				Me.InitializeDataPreviews_DoWork_XLSXFile(Me.m_previewData, previewRowCount)
		End Select

	End Sub
	''' <summary>
	''' Infers column widths from the first line by looking for runs of spaces between fields. Each
	''' number is the distance from the start of the remaining text to the next field, so it
	''' includes the padding, and the last number is the length of what is left. Tracing "AB  CD  EF
	''' " gives "4," then "4,", then the final "EF " has only blanks after its space, so the loop
	''' exits and appends 3, giving "4,4,3". Any failed Substring becomes the "not suitable for
	''' fixed width" ApplicationException.
	''' </summary>
	Public Function CreateFixedWidthString(ByVal p_previewData As PreviewData) As String
		Me.m_previewData = p_previewData
		Dim fileData As String = String.Empty
		Dim sRow As String
		Dim iCharCount As Integer = 0
		Dim iPosition As Integer = 0
		Dim iColumnStart As Integer = 0
		Dim sRowText As String
		Dim sColumnText As String
		Using rdr As New IO.StreamReader(Me.m_previewData.FileArray(0), True)
			sRow = rdr.ReadLine
			iCharCount = sRow.Length
			sRowText = sRow
			Do While iPosition < iCharCount
				iPosition = sRowText.IndexOf(Space(1))
				Try
					sColumnText = sRowText.Substring(iPosition).Trim
				Catch ex As Exception
					Throw New ApplicationException("The media file is not suitable for fixed width. Please try another media type.")
				End Try

				If sColumnText.Length = 0 Then
					Exit Do
				Else
					iColumnStart = sRowText.IndexOf(sColumnText)
					fileData &= iColumnStart & ","
					sRowText = sRowText.Substring(iColumnStart)
				End If
			Loop
		End Using
		fileData &= sRowText.Length

		Return fileData

	End Function
	''' <summary>
	''' Cuts the row into consecutive substrings of the listed widths: "4,4,3" on "AB  CD  EF "
	''' gives "AB  ", "CD  " and "EF ". The padding is kept, and a row shorter than the total width
	''' makes Substring throw. An empty width string would fail in CInt, which is why the flat-file
	''' preview calls this only when FixedWidthString is not empty.
	''' </summary>
	Public Function SplitForFixedWidth(ByVal aRow As String, ByVal fixedWidthStr As String) As String()
		Dim index As Integer = 0
		Dim iPosition As String() = Split(fixedWidthStr, ",")
		Dim dataArray As String() = New String(iPosition.Length - 1) {}

		Dim count As Integer = 0
		For Each columnLen As String In iPosition
			dataArray(count) = aRow.Substring(index, CInt(columnLen))
			count += 1
			index += CInt(columnLen)
		Next
		Return dataArray
	End Function

	''' <summary>
	''' The first line sets the column layout and each later line becomes a row. Because iCounter is
	''' tested after it is incremented, previewRowCount + 1 lines are read; with 10 and a header,
	''' that is the header plus 10 data rows.
	''' </summary>
	Private Sub InitializeDataPreviews_DoWork_FlatFile(ByVal previewRowCount As Integer)
		Dim displayData As New System.Text.StringBuilder
		Dim dataRow As String
		Dim iCounter As Integer
		Dim dataArray As String() = New String() {}
		Using rdr As New IO.StreamReader(Me.m_previewData.FileArray(0), True)
			Do While rdr.EndOfStream = False
				dataRow = rdr.ReadLine

				If (Me.m_previewData.IsFixedWidth AndAlso Me.m_previewData.FixedWidthString.Length > 0) Then
					dataArray = Me.SplitForFixedWidth(dataRow, Me.m_previewData.FixedWidthString)
				ElseIf Me.m_previewData.Delimiter <> String.Empty Then
					dataArray = Split(dataRow, Me.m_previewData.Delimiter)
				End If

				If iCounter = 0 Then
					If Me.m_previewData.HasHeader Then
						m_previewData.HeaderString = dataRow
					End If
				End If

				If iCounter = 0 Then
					If Me.m_previewData.ExtraColumns > 0 Then
						' Pads the first row with empty slots for the extra columns. With a
						' header, this padded array becomes HeaderArray, so the extra columns get
						' empty captions.
						ReDim Preserve dataArray(UBound(dataArray) + Me.m_previewData.ExtraColumns)
					End If

					If Me.m_previewData.HasHeader Then
						m_previewData.HeaderArray = dataArray
					Else
						ReDim m_previewData.HeaderArray(UBound(dataArray))
					End If
					' Columns are named Import_Column_1 onward, with header texts as captions.
					' Without a header, HeaderArray is a blank array of the same size, so the
					' captions stay empty.
					Me.m_previewData.DtFormatPreview = New DataTable(TableNameFormattedPreview)
					Dim iColumnCount As Integer = UBound(Me.m_previewData.HeaderArray)
					For i As Integer = 0 To iColumnCount
						Dim dc As New DataColumn(Me.ColumnDefaultName(i), GetType(String))
						dc.Caption = Me.m_previewData.HeaderArray(i)
						Me.m_previewData.DtFormatPreview.Columns.Add(dc)
					Next
					' Counts the file's own columns: "a,b,c" with ExtraColumns 2 gives a 5-slot
					' array, 5 table columns and a ColumnCount of 3.
					Me.m_previewData.ColumnCount = dataArray.Length - Me.m_previewData.ExtraColumns
					If Me.m_previewData.HasHeader = False Then
						' Without a header, the first line is data and is added as the first row.
						Me.InitializeDataPreviews_DoWork__AddRowFromArray(dataArray)
					End If
				Else
					If Me.m_previewData.DtFormatPreview IsNot Nothing Then
						' A later row with more fields than the table has columns drops the table
						' and clears HeaderArray. Lines after that still go into the raw text but
						' add no rows, because DtFormatPreview is Nothing. A row with fewer fields
						' fills only the leading columns.
						If Me.m_previewData.ColumnCount + Me.m_previewData.ExtraColumns < dataArray.Length Then
							Me.m_previewData.DtFormatPreview.Dispose()
							Me.m_previewData.DtFormatPreview = Nothing
							Me.m_previewData.ErrorFormattingColumns = "Column Count + Extra Rows count must be at least " & dataArray.Length.ToString & ".  Too many columns in import row.  Data is not properly formatted or template settings may not be correct."
							Me.m_previewData.HeaderArray = Nothing
						Else
							Me.InitializeDataPreviews_DoWork__AddRowFromArray(dataArray)
						End If
					End If
				End If

				' Every line read is appended, including lines after a formatting error, so the
				' raw preview still shows the file.
				displayData.Append(dataRow)
				displayData.Append(vbCrLf)
				iCounter += 1
				If iCounter > previewRowCount Then
					Exit Do
				End If
			Loop
			Me.m_previewData.RawDisplayData = displayData.ToString
		End Using

	End Sub
	''' <summary>
	''' The reader returns the parsed table and the raw text together. Delimiter is set to "|"
	''' first, because SpecialFileType_SetColumnProperties joins the header with it and the CSV
	''' match compares FileHeaderString against that joined header.
	''' </summary>
	Private Sub InitializeDataPreviews_DoWork_CSVFile(ByVal p_previewData As PreviewData, ByVal previewRowCount As Integer)
		p_previewData.Delimiter = DelimiterCSV

		Dim transfer As New Unique.DataFile.CSV.Reader.TransferToDataTable

		transfer.DefaultColumnNamePrefix = VendorMediaHelper.DefaultColumnNamePrefix

		Dim importDataset As Unique.DataFile.CSV.Reader.TableWithRawData = transfer.DoTransferWithRawData(p_previewData.FileArray(0), previewRowCount, p_previewData.HasHeader)
		p_previewData.DtFormatPreview = importDataset.Table
		p_previewData.RawDisplayData = importDataset.RawData

		Me.SpecialFileType_SetColumnProperties(p_previewData)

	End Sub

	''' <summary>
	''' The sheet's first table becomes the preview table. A tab delimiter is used for the header
	''' string, which the XLSX match compares against the template header.
	''' </summary>
	Private Sub InitializeDataPreviews_DoWork_XLSXFile(ByVal p_previewData As PreviewData, ByVal previewRowCount As Integer)

		Dim transfer As New Unique.DataFile.XLSX.Reader.TransferToDataset
		Dim importDataset As DataSet = transfer.DoTransfer(p_previewData.FileArray(0), previewRowCount, p_previewData.SheetNumber)
		p_previewData.DtFormatPreview = importDataset.Tables(0)
		p_previewData.Delimiter = vbTab
		p_previewData.RawDisplayData = "(xlsx file does not support raw data preview)"
		Me.SpecialFileType_SetColumnProperties(p_previewData)

	End Sub
	''' <summary>
	''' Converts a 0-based index to a 1-based name: 0 gives "Import_Column_1".
	''' </summary>
	Private Function ColumnDefaultName(ByVal columnIndex As Integer) As String
		Return VendorMediaHelper.DefaultColumnNamePrefix & (columnIndex + 1).ToString
	End Function
	''' <summary>
	''' The header string is joined from the captions when the file has a header, or from the column
	''' names otherwise. It is then split back into HeaderArray, and ColumnCount is set before any
	''' extra columns are added.
	''' </summary>
	Private Sub SpecialFileType_SetColumnProperties(ByVal p_previewData As PreviewData)
		'not ALL media types support default column headings.  the ones that do can have NULL for all captions.
		'the ones that don't MUST HAVE the header row and we use that.
		Dim lstColumnCaption As New List(Of String)
		If p_previewData.HasHeader Then
			For Each dc As DataColumn In p_previewData.DtFormatPreview.Columns
				lstColumnCaption.Add(dc.Caption)
			Next
		Else
			For Each dc As DataColumn In p_previewData.DtFormatPreview.Columns
				lstColumnCaption.Add(dc.ColumnName)
			Next
		End If

		Dim delimiter As String = p_previewData.Delimiter
		Dim caption As String() = lstColumnCaption.ToArray
		p_previewData.HeaderString = Join(caption, delimiter)
		p_previewData.HeaderArray = Split(p_previewData.HeaderString, delimiter)
		p_previewData.ColumnCount = UBound(p_previewData.HeaderArray) + 1
		'End Region

		'Region Expand header array for ExtraColumns
		If p_previewData.ExtraColumns > 0 Then
			' For 3 columns and ExtraColumns 2, iStart is 2, HeaderArray grows to indexes 0–4, and
			' Import_Column_4 and Import_Column_5 are added as string columns. Existing table
			' columns at those indexes are reused, and HeaderArray takes the column name, not the
			' caption.
			Dim iStart As Integer = UBound(p_previewData.HeaderArray)
			ReDim Preserve p_previewData.HeaderArray(iStart + p_previewData.ExtraColumns)
			Dim iEnd As Integer = UBound(p_previewData.HeaderArray)
			Dim dtc As DataColumnCollection = p_previewData.DtFormatPreview.Columns
			Dim dc As DataColumn
			For i As Integer = iStart + 1 To iEnd
				If dtc.Count > i Then
					dc = dtc(i)
				Else
					dc = dtc.Add
					dc.ColumnName = Me.ColumnDefaultName(i)
					dc.DataType = GetType(String)
				End If
				p_previewData.HeaderArray(i) = dc.ColumnName
			Next
			dtc = Nothing
		End If
		'End Region

	End Sub
	''' <summary>
	''' Uses the shared m_previewData, so it only works while a flat-file preview is running.
	''' DataRowCollection.Add leaves any columns past the end of a short array at their default
	''' values.
	''' </summary>
	Private Sub InitializeDataPreviews_DoWork__AddRowFromArray(ByVal dataArray As String())
		Me.m_previewData.DtFormatPreview.Rows.Add(dataArray)
	End Sub

#End Region

#Region " Import Verification "
	''' <summary>
	''' Import_Column_Index of each template column row is an ordinal into the masked preview table,
	''' and an index outside the table is skipped. A column with no mask (after trimming) is changed
	''' only if it maps to the duration column (converted to Double minutes) or the seconds column
	''' (converted to Long). A masked column first gets the mask applied and then the same duration
	''' handling. A failed conversion throws ApplicationException and stops the loop, leaving
	''' earlier rows already changed.
	''' </summary>
	Public Sub ApplyMaskToPreview(ByVal dsMask As DataSet, ByVal schColumns As Unique.CAIRS.Common.Schema.VendorMediaImportTemplateColumn)
		Dim dtPreviewData As DataTable = dsMask.Tables.Item(VendorMediaHelper.TableNameMaskedPreview)
		Dim dtMask As DataTable = dsMask.Tables.Item(schColumns.TableName)

		Dim schRecordList As New Unique.CAIRS.Common.Schema.View.CallRecordList
		Dim durationColumnName As String = schRecordList.Fn(Schema.View.CallRecordList.Fields.Duration, False)
		Dim secondsColumnName As String = Schema.VendorImportedCallRecord.Fields.Duration_In_Seconds.ToString

		Dim pos_Wizard_Column_Index As Integer
		Dim relatedColumn As String
		Dim mask As String
		Dim maskHelper As New Unique.Framework.DataMask.MaskDropdown
		For Each dr As DataRow In dtMask.Rows
			pos_Wizard_Column_Index = CType(dr(schColumns.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Import_Column_Index, False)), Integer)
			relatedColumn = dr(schColumns.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Related_Column_Name, False)).ToString
			mask = dr(schColumns.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Mask, False)).ToString.Trim
			If mask = String.Empty Then
				If relatedColumn = durationColumnName Then
					If dtPreviewData.Columns.Count > pos_Wizard_Column_Index Then
						For Each rowPreview As DataRow In dtPreviewData.Rows
							' In this unmasked path, blank cells are not replaced with 0 before
							' CDbl.
							rowPreview.Item(pos_Wizard_Column_Index) = ConvertDurationToMinutes(rowPreview.Item(pos_Wizard_Column_Index))
						Next
					End If
				ElseIf relatedColumn = secondsColumnName Then
					If dtPreviewData.Columns.Count > pos_Wizard_Column_Index Then
						For Each rowPreview As DataRow In dtPreviewData.Rows
							rowPreview.Item(pos_Wizard_Column_Index) = ConvertDurationToSeconds(rowPreview.Item(pos_Wizard_Column_Index), False)
						Next
					End If
				End If
			Else
				Dim maskItemList As List(Of Unique.Framework.DataMask.MaskDropdown.MaskItem) = maskHelper.TranslateMask(mask, Nothing, Nothing)
				If dtPreviewData.Columns.Count > pos_Wizard_Column_Index Then
					For Each rowPreview As DataRow In dtPreviewData.Rows
						Dim valueString As String = rowPreview.Item(pos_Wizard_Column_Index).ToString
						rowPreview.Item(pos_Wizard_Column_Index) = maskHelper.ApplyMask(valueString, maskItemList)
						If relatedColumn = durationColumnName Then
							If Trim(valueString) = String.Empty Then
								' A blank value is set to 0 before conversion, so it becomes 0.0
								' minutes.
								rowPreview.Item(pos_Wizard_Column_Index) = 0
							End If
							rowPreview.Item(pos_Wizard_Column_Index) = ConvertDurationToMinutes(rowPreview.Item(pos_Wizard_Column_Index))
						ElseIf relatedColumn = secondsColumnName Then
							If Trim(valueString) = String.Empty Then
								rowPreview.Item(pos_Wizard_Column_Index) = 0
							Else
								' The mask output is read as minutes and multiplied by 60 only
								' when the mask has a duration element; otherwise it is taken as
								' whole seconds already.
								Dim containsDurationMask As Boolean = maskHelper.ContainsDurationMask(maskItemList)
								rowPreview.Item(pos_Wizard_Column_Index) = ConvertDurationToSeconds(rowPreview.Item(pos_Wizard_Column_Index), containsDurationMask) 'from minutes to seconds.
							End If
						End If
					Next
				End If
			End If
		Next

	End Sub
	Private Function ConvertDurationToSeconds(ByVal value As Object, ByVal containsDurationMask As Boolean) As Long
		Try
			If containsDurationMask Then
				' Int truncates after scaling: 1.5 minutes gives 90 seconds and 1.51 gives 90.6,
				' then 90.
				Return CLng(Int(Me.ConvertDurationToMinutes(value) * 60))
			Else
				' CLng rounds rather than truncates, so a text value such as "90.6" becomes 91.
				Return CLng(value)
			End If
		Catch ex As Exception
			Throw New ApplicationException("Unable to convert duration value to seconds.  The duration mask must be used to convert this value to the proper format.", ex)
		End Try
	End Function
	Private Function ConvertDurationToMinutes(ByVal value As Object) As Double
		Try
			' CDbl throws on DBNull and non-numeric text, and the wrapper adds the duration-mask
			' hint.
			Return CDbl(value)
		Catch ex As Exception
			Throw New ApplicationException("Unable to convert duration value to minutes as decimal.  The duration mask must be used to convert this value to the proper format.", ex)
		End Try
	End Function
	''' <summary>
	''' Returns the exception for the first invalid mask, or Nothing if all masks are valid. Unlike
	''' ApplyMaskToPreview, the mask is not trimmed here, so a mask of only spaces is validated here
	''' but treated as no mask when applied.
	''' </summary>
	Public Function ValidateColumnMasks(ByVal dtColumns As DataTable, ByVal schColumns As Unique.CAIRS.Common.Schema.VendorMediaImportTemplateColumn) As Exception
		Dim maskHelper As New Unique.Framework.DataMask.MaskDropdown
		For Each dr As DataRow In dtColumns.Rows
			Dim mask As String = dr(schColumns.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Mask, False)).ToString
			If mask = String.Empty Then
			Else
				Dim ex As Exception = maskHelper.ValidateMask(mask)
				If ex IsNot Nothing Then
					Return ex
				End If
			End If
		Next
		Return Nothing
	End Function
#End Region

#Region " Static Members "
	Private m_schTemplate As Unique.CAIRS.Common.Schema.VendorMediaImportTemplate
	''' <summary>
	''' Set by InitializeDataPreviews and CreateFixedWidthString; read by the flat-file worker and
	''' AddRowFromArray.
	''' </summary>
	Private m_previewData As PreviewData
	''' <summary>
	''' Comparing a Guid with Nothing compares it with Guid.Empty, the default value. The loop does
	''' a linear scan of keyField and returns the Value text of the first matching row, or an empty
	''' string if none matches; a DBNull key makes CType throw.
	''' </summary>
	Private Function GetDelimiterString(ByVal delimiterGUID As Guid, ByVal dtDelimiterDropdown As DataTable, ByVal keyField As String) As String
		Dim d As String = ""
		If delimiterGUID = Nothing Then
			Return d
		Else
			Dim posGUID As Integer = dtDelimiterDropdown.Columns(keyField).Ordinal
			For Each dr As DataRow In dtDelimiterDropdown.Rows
				If CType(dr(posGUID), Guid) = delimiterGUID Then
					d = dr(Schema.VendorMediaImportDelimeter.Fields.Value.ToString).ToString
					Exit For
				End If
			Next
			Return d
		End If
	End Function
	''' <summary>
	''' Each row's local path and file name go to the path overload of GetFileInfo, which also reads
	''' the file size. With includeHeading True, each file is opened to read its first line. The
	''' project file GUID is copied so matches can be linked back to the row.
	''' </summary>
	Public Function GetFileList(ByVal dtFiles As DataTable, ByVal schFiles As Unique.CAIRS.Common.Schema.VendorMediaImportProjectFile, ByVal includeHeading As Boolean) As List(Of ImportFileInfo)
		Dim lstFiles As New List(Of ImportFileInfo)

		Dim pos_File_Name As Integer = dtFiles.Columns(schFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.File_Name, False)).Ordinal
		Dim pos_Path As Integer = dtFiles.Columns(schFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.Local_File_Path, False)).Ordinal
		Dim file As ImportFileInfo

		For Each dr As DataRow In dtFiles.Rows
			file = Me.GetFileInfo(dr(pos_Path).ToString, dr(pos_File_Name).ToString, includeHeading)
			file.VendorMediaImportFileGUID = CType(dr(schFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.GUID, False)), Guid)
			lstFiles.Add(file)
		Next
		Return lstFiles
	End Function
	''' <summary>
	''' Uses the full-path overload, so SizeInBytes stays 0 for these files.
	''' </summary>
	Public Function GetFileList(ByVal files As String(), ByVal includeHeading As Boolean) As List(Of ImportFileInfo)
		Dim lstFiles As New List(Of ImportFileInfo)
		For Each sPath As String In files
			Dim file As ImportFileInfo = Me.GetFileInfo(sPath, includeHeading)
			lstFiles.Add(file)
		Next
		Return lstFiles
	End Function
	Public Function GetFileInfo(ByVal fullPathAndFileName As String, ByVal includeHeading As Boolean) As ImportFileInfo
		Dim i As New ImportFileInfo
		i.LoadFileInfo(fullPathAndFileName, includeHeading)
		Return i
	End Function
	Public Function GetFileInfo(ByVal path As String, ByVal fileName As String, ByVal includeHeading As Boolean) As ImportFileInfo
		Dim i As New ImportFileInfo
		i.LoadFileInfo(path, fileName, includeHeading)
		Return i
	End Function
#End Region

End Class
