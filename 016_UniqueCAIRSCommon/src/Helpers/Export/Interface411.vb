' Wraps the table of 411 interface templates and writes the data export that the current template
' describes. A caller first runs Create411Interface_Prevalidate. It checks the current row and
' path, resolves the output file name and may ask before overwriting, then stores the result in
' m_InterfacePathAndFileName, which every format writer requires.
' Create411Interface_CreateModelState packages table copies into a ModelState.
' Create411Interface_Execute takes a ModelState and hands its data rows and column map to the
' writer chosen by Format411. Each writer walks the column-mapping rows in order to decide which
' fields appear and under what name.
Imports System.Text
Imports System.IO
Imports System.Windows.Forms

Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Schema.View
Imports System.Xml

Namespace Helpers.Export
Public Class Interface411
    Inherits TableHelperBase(Of Schema.Interface411)

#Region " Constructors "

    Public Sub New(ByVal p_sch As Schema.Interface411, ByVal dt As DataTable)
        MyBase.New(p_sch, dt)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal dt As DataTable)
        MyBase.New(dt)
    End Sub

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

#End Region '/////////////////////////////////////////////////////////////////////////////////////////////
#Region " Member Declarations "

    ''' <summary>
    ''' Column ordinals in the loaded table, filled by AfterTableInitialized so the row properties
    ''' can index m_drCurrent by position instead of by name.
    ''' </summary>
    Dim m_posGUID As Integer
    Dim m_posFormat411 As Integer
    Dim m_posTemplateName As Integer
    Dim m_posPath As Integer
    Dim m_posFileName As Integer
    Dim m_posExtensionLength As Integer
    Dim m_posUsePhoneBook As Integer
    Dim m_posShowHeader As Integer
    Dim m_posRunOnSchedule As Integer

    ''' <summary>
    ''' Used to look up the column-mapping field names below. For each exported column, these give
    ''' its source table, its source field and an optional output name.
    ''' </summary>
    Dim schColMap As Schema.Interface411_ColumnMapping = New Schema.Interface411_ColumnMapping

    Dim fldTableName As String = schColMap.Fn(Schema.Interface411_ColumnMapping.Fields.Table_Name, False)
    Dim fldFieldName As String = schColMap.Fn(Schema.Interface411_ColumnMapping.Fields.Field_Name, False)
    Dim fldCustmName As String = schColMap.Fn(Schema.Interface411_ColumnMapping.Fields.Custom_Name, False)

    ''' <summary>
    ''' Full output path set by Create411Interface_Prevalidate. Every writer throws while it is
    ''' still empty.
    ''' </summary>
    Private m_InterfacePathAndFileName As String

#End Region '////////////////////////////////////////////////////////////////////////////////////////////
#Region " Properties "

    ''' <summary>
    ''' Resolves each column position once, after load. Every current-row property below depends on
    ''' these positions, so none of them can be used before this has run on a non-empty table.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
        'This procedure is called automatically after the table or view data has been loaded.'
        If m_dtData Is Nothing Then Exit Sub
        'Set column positions.'
        m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.GUID, False))
        m_posTemplateName = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.Template_Name, False))
        m_posFormat411 = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.Format_411, False))
        m_posPath = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.Path, False))
        m_posFileName = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.File_Name, False))
        m_posUsePhoneBook = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.Use_Phone_Book, False))
        m_posShowHeader = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.Show_Header, False))
        m_posRunOnSchedule = GetColumnPosition(SchemaRef.Fn(Schema.Interface411.Fields.Run_On_Schedule, False))

    End Sub

#End Region '/////////////////////////////////////////////////////////////////////////////////////////////
#Region " CurrentRow Properties "

    Public Property GUID() As Guid
        Get
            Return DirectCast(m_drCurrent(m_posGUID), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent(m_posGUID) = Value
        End Set
    End Property

    Public Property TemplateName() As String
        Get
            Return m_drCurrent(m_posTemplateName).ToString()
        End Get
        Set(ByVal Value As String)
            m_drCurrent(m_posTemplateName) = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a byte. A DBNull column reads as Nothing and setting Nothing writes DBNull, so an
    ''' unset format stays distinct from every enum value.
    ''' </summary>
    Public Property Format411() As Schema.Interface411.Format411?
        Get
            If m_drCurrent.IsNull(m_posFormat411) Then
                Return Nothing
            Else
                Return CType(CByte(m_drCurrent(m_posFormat411)), Schema.Interface411.Format411)
            End If

        End Get
        Set(ByVal Value As Schema.Interface411.Format411?)
            If Value.HasValue Then
                m_drCurrent(m_posFormat411) = CByte(Value.Value)
            Else
                m_drCurrent(m_posFormat411) = DBNull.Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty string and DBNull are interchangeable here: empty is stored as DBNull and DBNull reads
    ''' back as empty. That is the value Create411Interface_Prevalidate tests.
    ''' </summary>
    Public Property Path() As String
        Get
            If m_drCurrent.IsNull(m_posPath) Then
                Return String.Empty
            Else
                Return DirectCast(m_drCurrent(m_posPath), String)
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                m_drCurrent(m_posPath) = DBNull.Value
            Else
                m_drCurrent(m_posPath) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty/DBNull mapping as Path. An empty name makes
    ''' Create411Interface_Prevalidate_GetFileName build a dated default name.
    ''' </summary>
    Public Property FileName() As String
        Get
            If m_drCurrent.IsNull(m_posFileName) Then
                Return String.Empty
            Else
                Return DirectCast(m_drCurrent(m_posFileName), String)
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                m_drCurrent(m_posFileName) = DBNull.Value
            Else
                m_drCurrent(m_posFileName) = Value
            End If
        End Set
    End Property

    Public Property ExtensionLength() As Byte
        Get
            If m_drCurrent.IsNull(m_posExtensionLength) Then
                Return 0
            Else
                Return DirectCast(m_drCurrent(m_posExtensionLength), Byte)
            End If
        End Get
        Set(ByVal Value As Byte)
            m_drCurrent(m_posExtensionLength) = Value
        End Set
    End Property

    ''' <summary>
    ''' The flag properties read DBNull as False, so an unset flag behaves exactly like an explicit
    ''' False.
    ''' </summary>
    Public Property UsePhoneBook() As Boolean
        Get
            If m_drCurrent.IsNull(m_posUsePhoneBook) Then
                Return False
            Else
                Return DirectCast(m_drCurrent(m_posUsePhoneBook), Boolean)
            End If
        End Get
        Set(ByVal Value As Boolean)
            m_drCurrent(m_posUsePhoneBook) = Value
        End Set
    End Property

    ''' <summary>
    ''' Controls whether the CSV, tab and fixed-width writers put a line of output names before the
    ''' data. The XML writer does not read it.
    ''' </summary>
    Public Property ShowHeader() As Boolean
        Get
            If m_drCurrent.IsNull(m_posShowHeader) Then
                Return False
            Else
                Return DirectCast(m_drCurrent(m_posShowHeader), Boolean)
            End If
        End Get
        Set(ByVal Value As Boolean)
            m_drCurrent(m_posShowHeader) = Value
        End Set
    End Property

    Public Property RunOnSchedule() As Boolean
        Get
            If m_drCurrent.IsNull(m_posRunOnSchedule) Then
                Return False
            Else
                Return DirectCast(m_drCurrent(m_posRunOnSchedule), Boolean)
            End If
        End Get
        Set(ByVal Value As Boolean)
            m_drCurrent(m_posRunOnSchedule) = Value
        End Set
    End Property

#End Region '/////////////////////////////////////////////////////////////////////////////////////////////
#Region " Create 411 Interface "

    ''' <summary>
    ''' Must run before Create411Interface_Execute on the same instance. It needs a current template
    ''' row and a non-empty Path, then stores the resolved file name that the writers check. With
    ''' runUnattended set, no prompt appears and an existing file is overwritten when the writer
    ''' opens it.
    ''' </summary>
    Sub Create411Interface_Prevalidate(ByVal runUnattended As Boolean)
        If Me.CurrentRow Is Nothing Then Throw New ApplicationException("There is no template selected to run the 911 interface from.")
        If Path = String.Empty Then Throw New UniqueException("There is no path specified to save the interface files to.")
        m_InterfacePathAndFileName = Create411Interface_Prevalidate_GetFileName(runUnattended)
    End Sub

    ''' <summary>
    ''' With no saved file name, the name is today's date as day, month and four-digit year plus an
    ''' extension, e.g. eight digits followed by .FIX for fixed width. Any format other than fixed
    ''' width, tab and CSV falls through to the .XML default.
    ''' </summary>
    Private Function Create411Interface_Prevalidate_GetFileName(ByVal runUnattended As Boolean) As String
        ' Throws before any name is built, because the default extension depends on the format.
        If Format411 Is Nothing Then Throw New ApplicationException("No value specified for Format 411.")

        Dim fileNm As String

        Select Case Format411.Value
            Case Schema.Interface411.Format411.FIXED_WIDTH
                fileNm = If(FileName = String.Empty, Format(Now, "ddMMyyyy") & ".FIX", FileName)
            Case Schema.Interface411.Format411.TAB
                fileNm = If(FileName = String.Empty, Format(Now, "ddMMyyyy") & ".TXT", FileName)
            Case Schema.Interface411.Format411.CSV
                fileNm = If(FileName = String.Empty, Format(Now, "ddMMyyyy") & ".CSV", FileName)
            Case Else
                fileNm = If(FileName = String.Empty, Format(Now, "ddMMyyyy") & ".XML", FileName)
        End Select

        ' A saved FileName is used unchanged, with whatever extension it carries, whatever the
        ' format.
        Dim s As String = FileHelperFunctions.CombinePathAndFileName(Path, fileNm)

        ' Dir returns the matching file name, or an empty string when nothing exists at s. Only
        ' interactive runs ask. No aborts with an exception, while Yes falls through, and the
        ' writer's FileMode.Create or WriteXml replaces the file.
        If Dir(s) <> String.Empty Then
            If Not runUnattended Then
                Dim msg As String = "The file, " & fileNm & " already exists.  Overwrite the file?"
                Dim res As DialogResult = MessageBox.Show(msg, "Overwrite prompt.", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If res = DialogResult.No Then
                    Throw New ApplicationException("File already exists.  The file must be moved or deleted or a new path or file name must be chosen.")
                End If
            End If
        End If

        Return s
    End Function

    ''' <summary>
    ''' Copies are added because a DataTable already owned by a DataSet cannot be added to another.
    ''' The copies also keep later edits to the model's tables away from the source tables.
    ''' Everything is stored under the "DataSet" key of a ModelState named for the create-interface
    ''' operation.
    ''' </summary>
    Function Create411Interface_CreateModelState(dtSiteAssoc As DataTable, dtColMap As DataTable, helper411 As Interface411) As ModelState
        Dim ds As DataSet = New DataSet
        ds.Tables.Add(dtSiteAssoc.Copy)
        ds.Tables.Add(helper411.Table.Copy)
        ds.Tables.Add(dtColMap.Copy)

        Dim modelInterface = New ModelState("Interface411.UPDATE.CREATEINTERFACE")
        modelInterface.HashTable("DataSet") = ds

        Return modelInterface
    End Function

    ''' <summary>
    ''' The data rows come from the model's "DataTable" entry. The column map is the table named
    ''' Interface_411_Custom_Table inside the "DataSet" entry. Dispatch uses this helper's own
    ''' current Format411, not anything in the model, and Format411.Value throws if the format is
    ''' unset.
    ''' </summary>
    Sub Create411Interface_Execute(modelInterfaceData As ModelState)

        Dim dtSiteAssoc = DirectCast(modelInterfaceData.HashTable("DataTable"), DataTable)

        Dim ds = DirectCast(modelInterfaceData.HashTable("DataSet"), DataSet)
        Dim dt411Interface = ds.Tables("Interface_411_Custom_Table")

        'Fetching ColumnMapp data into dtColMap.
        Select Case Me.Format411.Value
            Case Schema.Interface411.Format411.FIXED_WIDTH
                Create411Interface_Execute_FIXED(dtSiteAssoc, dt411Interface)
            Case Schema.Interface411.Format411.TAB
                Create411Interface_Execute_TAB(dtSiteAssoc, dt411Interface)
            Case Schema.Interface411.Format411.XML
                Create411Interface_Execute_XML(dtSiteAssoc, dt411Interface)
            Case Schema.Interface411.Format411.CSV
                Create411Interface_Execute_CSV(dtSiteAssoc, dt411Interface)
            Case Else
                Throw New ApplicationException("Unknown format:  " & Me.Format411.Value.ToString)
        End Select

    End Sub


    ''' <summary>
    ''' Writes an optional header line, then one line per data row. Each line joins the mapped
    ''' fields with commas in column-map order. FileMode.Create truncates an existing file before
    ''' writing.
    ''' </summary>
    Private Sub Create411Interface_Execute_CSV(dt911Data As DataTable, dtColMap As DataTable)
        If m_InterfacePathAndFileName = String.Empty Then Throw New ApplicationException("Interface data was not prevalidated.")

        Using fs As FileStream = New FileStream(m_InterfacePathAndFileName, FileMode.Create, FileAccess.Write)
            Using sw As StreamWriter = New StreamWriter(fs)
                Dim sRow As String
                If ShowHeader Then
                    sRow = Create411Interface_Execute_COMMA_GetDataFromRow(Nothing, dtColMap, True)
                    sw.WriteLine(sRow)
                End If

                Dim drIncludedCairsData As DataRow
                Dim i As Long
                For Each drIncludedCairsData In dt911Data.Rows
                    sRow = Create411Interface_Execute_COMMA_GetDataFromRow(drIncludedCairsData, dtColMap)
                    sw.WriteLine(sRow)
                    i = i + 1
                Next

            End Using
        End Using
    End Sub


    ''' <summary>
    ''' Column renaming happens in place before WriteXml, so the XML element names are the custom
    ''' names. The passed table keeps those names afterwards.
    ''' </summary>
    Private Sub Create411Interface_Execute_XML(dt911Data As DataTable, dtColMap As DataTable)
        If m_InterfacePathAndFileName = String.Empty Then Throw New ApplicationException("Interface data was not prevalidated.")

        ApplyCustomName(dt911Data, dtColMap)
        dt911Data.WriteXml(m_InterfacePathAndFileName)
    End Sub

    ''' <summary>
    ''' For each mapping row with a non-empty custom name, renames the matching data column. If the
    ''' field name is not a column of dt911data, Columns(columnName) returns Nothing and setting
    ''' ColumnName throws.
    ''' </summary>
    Private Sub ApplyCustomName(dt911data As DataTable, dtColMap As DataTable)
        For Each dr As DataRow In dtColMap.Rows
            Dim customName As String = dr(fldCustmName).ToString
            If customName <> String.Empty Then
                Dim columnName As String = dr(fldFieldName).ToString()
                dt911data.Columns(columnName).ColumnName = customName
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same flow as the CSV writer, but fields are separated by a tab and no quoting is applied, so
    ''' a value containing a tab or line break is written as it is.
    ''' </summary>
    Private Sub Create411Interface_Execute_TAB(dt911Data As DataTable, dtColMap As DataTable)
        If m_InterfacePathAndFileName = String.Empty Then Throw New ApplicationException("Interface data was not prevalidated.")
        Using fs As FileStream = New FileStream(m_InterfacePathAndFileName, FileMode.Create, FileAccess.Write)
            Using sw As StreamWriter = New StreamWriter(fs)
                Dim sRow As String
                If ShowHeader Then
                    sRow = Create411Interface_Execute_TAB_GetDataFromRow(Nothing, dtColMap, True)
                    sw.WriteLine(sRow)
                End If

                Dim drIncludedCairsData As DataRow
                Dim i As Long
                For Each drIncludedCairsData In dt911Data.Rows
                    sRow = Create411Interface_Execute_TAB_GetDataFromRow(drIncludedCairsData, dtColMap)
                    sw.WriteLine(sRow)
                    i = i + 1
                Next

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The MaxLeng column must be added before any row is formatted, because the fixed-width row
    ''' builder reads each field's width from it. It is added to the passed map, and a map that
    ''' already has a MaxLeng column makes the Add throw on the duplicate name.
    ''' </summary>
    Private Sub Create411Interface_Execute_FIXED(dt911Data As DataTable, dtColMap As DataTable)
        If m_InterfacePathAndFileName = String.Empty Then Throw New ApplicationException("Interface data was not prevalidated.")
        Using fs As FileStream = New FileStream(m_InterfacePathAndFileName, FileMode.Create, FileAccess.Write)
            Using sw As StreamWriter = New StreamWriter(fs)

                AddLengthFieldTodtColMap(dtColMap)

                Dim sRow As String
                If ShowHeader Then
                    sRow = Create411Interface_Execute_FIXED_GetDataFromRow(Nothing, dtColMap, True)
                    sw.WriteLine(sRow)
                End If

                Dim drIncludedCairsData As DataRow
                Dim i As Long
                For Each drIncludedCairsData In dt911Data.Rows
                    sRow = Create411Interface_Execute_FIXED_GetDataFromRow(drIncludedCairsData, dtColMap)
                    sw.WriteLine(sRow)
                    i = i + 1
                Next

            End Using
        End Using
    End Sub

    Const MaxLeng As String = "MaxLeng"
    ''' <summary>
    ''' Adds an Int32 MaxLeng column to the map and fills it, row by row, with the width that
    ''' GetLengthOfTheField reports for that mapping's table and field.
    ''' </summary>
    Private Sub AddLengthFieldTodtColMap(dtColMap As DataTable)
        Dim column As DataColumn = New DataColumn(MaxLeng, Type.GetType("System.Int32"))
        dtColMap.Columns.Add(column)

        Dim lenOfField As Object
        For Each dr As DataRow In dtColMap.Rows
            lenOfField = GetLengthOfTheField(dr(fldTableName).ToString(), dr(fldFieldName).ToString())
            If lenOfField IsNot Nothing Then
                dr(MaxLeng) = CInt(lenOfField)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a DataTable from the schema of the named source and returns the column's MaxLength.
    ''' Organization_Path in the phone book view or in org data is fixed at 265 instead. A missing
    ''' field makes Columns(fieldName) return Nothing, and the resulting exception is caught and
    ''' gives 0. A column with no length limit reports MaxLength -1.
    ''' </summary>
    Private Function GetLengthOfTheField(tableName As String, fieldName As String) As Integer
        Dim viewPhnBk As Schema.View.PhoneBookListingView = New Schema.View.PhoneBookListingView()
        Dim orgData As Schema.OrgData = New Schema.OrgData()

        Dim schemaClass As IClsDatabaseSchema
        Dim sourceDataTable As DataTable

        If tableName = viewPhnBk.ViewName Then
            sourceDataTable = Schema.Helpers.Utility.GetDataTableFromSchema(viewPhnBk, False, False)
            Try
                If (fieldName = viewPhnBk.FnAdditional(Schema.View.PhoneBookListingView.AdditionalFields.Organization_Path, False)) Then
                    Return 265
                Else
                    Return sourceDataTable.Columns(fieldName).MaxLength
                End If
            Catch ex As Exception
                Return 0
            End Try

        Else
            If tableName = orgData.TableName Then
                sourceDataTable = Schema.Helpers.Utility.GetDataTableFromSchema(orgData, False, False)
                Try
                    If (fieldName = orgData.Fn(Schema.OrgData.Fields.Organization_Path, False)) Then
                        Return 265
                    Else
                        Return sourceDataTable.Columns(fieldName).MaxLength
                    End If
                Catch ex As Exception
                    Return 0
                End Try
            Else
                ' Any other table name goes through the generic schema lookup. That lookup and the
                ' table build sit outside the Try, so their exceptions reach the caller.
                schemaClass = Schema.Utility.GetSchemaClassFromTableName(tableName)
                sourceDataTable = Schema.Helpers.Utility.GetDataTableFromSchema(schemaClass, False, False)
                Try
                    Return sourceDataTable.Columns(fieldName).MaxLength
                Catch ex As Exception
                    Return 0
                End Try
            End If

        End If

    End Function

    ''' <summary>
    ''' With isHeader set, the row argument is ignored (callers pass Nothing) and each mapping's
    ''' output name is written. Otherwise each mapped field is read from the data row by its field
    ''' name and quoted where needed. A mapped field missing from the row throws.
    ''' </summary>
    Private Function Create411Interface_Execute_COMMA_GetDataFromRow(drIncludedCairsData As DataRow, dtColMap As DataTable, Optional isHeader As Boolean = False) As String
        Dim sb As StringBuilder = New StringBuilder

        If isHeader Then
            For Each dr As DataRow In dtColMap.Rows
                If sb.Length = 0 Then
                    sb.Append(GetCustomNameIfExist(dr(fldFieldName).ToString(), dr(fldCustmName).ToString()))
                Else
                    sb.Append("," & GetCustomNameIfExist(dr(fldFieldName).ToString(), dr(fldCustmName).ToString()))
                End If
            Next
        Else
            For Each dr As DataRow In dtColMap.Rows
                If sb.Length = 0 Then
                    sb.Append(QuoteCsvValue(drIncludedCairsData(dr(fldFieldName).ToString()).ToString()))
                Else
                    sb.Append("," & QuoteCsvValue(drIncludedCairsData(dr(fldFieldName).ToString()).ToString()))
                End If
            Next
        End If

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' A value holding a comma, double quote, CR or LF is wrapped in double quotes with every inner
    ''' quote doubled, so 12"x4 becomes "12""x4". Any other value is returned unchanged.
    ''' </summary>
    Private Function QuoteCsvValue(value As String) As String
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function

    ''' <summary>
    ''' Header and data branches mirror the CSV builder, with vbTab as the separator and no quoting.
    ''' </summary>
    Private Function Create411Interface_Execute_TAB_GetDataFromRow(drIncludedCairsData As DataRow, dtColMap As DataTable, Optional isHeader As Boolean = False) As String
        Dim sb As StringBuilder = New StringBuilder

        If isHeader Then
            For Each dr As DataRow In dtColMap.Rows
                If sb.Length = 0 Then
                    sb.Append(GetCustomNameIfExist(dr(fldFieldName).ToString(), dr(fldCustmName).ToString()))
                Else
                    sb.Append(vbTab & GetCustomNameIfExist(dr(fldFieldName).ToString(), dr(fldCustmName).ToString()))
                End If
            Next
        Else
            For Each dr As DataRow In dtColMap.Rows
                If sb.Length = 0 Then
                    sb.Append(drIncludedCairsData(dr(fldFieldName).ToString()).ToString())
                Else
                    sb.Append(vbTab & drIncludedCairsData(dr(fldFieldName).ToString()).ToString())
                End If
            Next
        End If

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Each field is padded with spaces by StringManip.PadLeftJustified to the width in its MaxLeng
    ''' cell. The fields are concatenated with no separator, so column boundaries come only from
    ''' those widths. The header uses the same widths, so names line up over their data.
    ''' </summary>
    Private Function Create411Interface_Execute_FIXED_GetDataFromRow(drIncludedCairsData As DataRow, dtColMap As DataTable, Optional isHeader As Boolean = False) As String
        Dim sb As StringBuilder = New StringBuilder

        If isHeader Then
            Dim lenOfField As Integer
            For Each dr As DataRow In dtColMap.Rows
                ' CInt of the MaxLeng cell requires AddLengthFieldTodtColMap to have filled it for
                ' every mapping row.
                lenOfField = CInt(dr(MaxLeng))
                sb.Append(StringManip.PadLeftJustified(GetCustomNameIfExist(dr(fldFieldName).ToString(), dr(fldCustmName).ToString()), lenOfField, " "c, True, False))
            Next
        Else
            Dim lenOfField As Integer
            For Each dr As DataRow In dtColMap.Rows
                lenOfField = CInt(dr(MaxLeng))
                sb.Append(StringManip.PadLeftJustified(drIncludedCairsData(dr(fldFieldName).ToString()).ToString(), lenOfField, " "c, True, False))
            Next
        End If

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Returns the custom name when it is non-empty, and the field name otherwise. Callers pass
    ''' dr(...).ToString(), and DBNull.ToString() is an empty string, so a DBNull custom name falls
    ''' back to the field name.
    ''' </summary>
    Private Function GetCustomNameIfExist(fieldName As String, customName As String) As String
        If customName IsNot DBNull.Value AndAlso customName.Length > 0 Then
            Return customName
        End If

        Return fieldName
    End Function

#End Region
End Class
End Namespace
