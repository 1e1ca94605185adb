' Gathers lookup values that callers report for a data column, together with the reference data
' each was looked up in, and renders them as one HTML report. Callers fill it through the three
' Add overloads, and through AddQuery for a table's query text. Each entry is filed under its
' column, then under its DataTable or DataView, and duplicates are dropped on the way in.
' ShowReport then walks this nested structure and writes one heading per column and one
' side-by-side block per lookup source. The markup comes from XElement templates holding {n}
' placeholders, which String.Format fills afterwards so that prebuilt table HTML is inserted
' without XML escaping.
Imports System.Xml.Linq
Imports System.Text
Imports System.Net
Imports Unique.Utilities

Namespace ImportExternalData
    ''' <summary>
    ''' State lives in DictColumn and DictQuery, which only grow, so one instance gathers entries
    ''' across many Add calls before a single ShowReport.
    ''' </summary>
    Public Class DetailedLookupErrorHelper

        ''' <summary>
        ''' Holds one column's entries, with one map for each Add overload. Maps are keyed by the
        ''' DataTable or DataView object itself, so two views over the same table stay separate.
        ''' </summary>
        Public Class ColumnContainer
            Public Property DictLookupDT As New Dictionary(Of DataTable, LookupValuesContainer)
            Public Property DictLookupDV As New Dictionary(Of DataView, LookupValuesContainer)
            Public Property DictLookupDDL As New Dictionary(Of DataView, DDLValuesContainer)
        End Class

        ''' <summary>
        ''' Keeps each distinct Hashtable of source values in arrival order. Identity is the
        ''' concatenated values only, so key names play no part in deciding duplicates.
        ''' </summary>
        Public Class LookupValuesContainer
            Public Property UniqueHashTableList As New List(Of Hashtable)
            ''' <summary>
            ''' Holds the composite keys already seen, which lets Add test for duplicates without
            ''' rescanning UniqueHashTableList.
            ''' </summary>
            Private m_uniqueLookupKeys As New HashSet(Of String)
            Private Const HASH_KEY_SEPARATOR As String = "_/*/_"

            ''' <summary>
            ''' The first Hashtable with a given value sequence is kept and later ones are dropped.
            ''' For example, {Code=7} followed by another {Code=7} leaves one entry.
            ''' </summary>
            Public Sub Add(ByVal hst As Hashtable)
                Dim lookupKey As String = GetHashKey(hst)
                If Not m_uniqueLookupKeys.Contains(lookupKey) Then
                    m_uniqueLookupKeys.Add(lookupKey)
                    Me.UniqueHashTableList.Add(hst)
                End If
            End Sub

            Private Function GetHashKey(ByVal hst As Hashtable) As String
                Dim sb As New StringBuilder
                For Each entry As DictionaryEntry In hst
                    sb.Append(entry.Value)
                    sb.Append(HASH_KEY_SEPARATOR)
                Next
                Return sb.ToString()
            End Function
        End Class

        ''' <summary>
        ''' Collects the distinct single values reported against a DataView through the string Add
        ''' overload.
        ''' </summary>
        Public Class DDLValuesContainer
            Public Property UniqueValueList As New HashSet(Of String)
            Public Sub Add(ByVal val As String)
                If Not Me.UniqueValueList.Contains(val) Then
                    Me.UniqueValueList.Add(val)
                End If
            End Sub

        End Class

        ''' <summary>
        ''' Top-level map from each reported column to its entries. ShowReport emits one H1 section
        ''' per key.
        ''' </summary>
        Public Property DictColumn As New Dictionary(Of DataColumn, ColumnContainer)
        ''' <summary>
        ''' Query text per table, set by AddQuery and read back by GetQueryHtml for DataTable and
        ''' DataView lookups.
        ''' </summary>
        Public Property DictQuery As New Dictionary(Of DataTable, String)

        ''' <summary>
        ''' Creates the column's container the first time the column is seen and reuses it
        ''' afterwards, so all three Add overloads share it.
        ''' </summary>
        Private Function GetColumnContainer(ByVal dc As DataColumn) As ColumnContainer
            Dim cc As ColumnContainer = Nothing
            If Not Me.DictColumn.TryGetValue(dc, cc) Then
                cc = New ColumnContainer()
                Me.DictColumn.Add(dc, cc)
            End If
            Return cc
        End Function

        ''' <summary>
        ''' Records a Hashtable of source values looked up in a DataTable. The table's rows form the
        ''' reference side of its report block.
        ''' </summary>
        Public Sub Add(ByVal dt As DataTable, ByVal hst As Hashtable, ByVal col As DataColumn)
            Dim cc As ColumnContainer = GetColumnContainer(col)
            Dim lvc As LookupValuesContainer = Nothing
            If Not cc.DictLookupDT.TryGetValue(dt, lvc) Then
                lvc = New LookupValuesContainer()
                cc.DictLookupDT.Add(dt, lvc)
            End If
            lvc.Add(hst)
        End Sub

        ''' <summary>
        ''' Same as the DataTable overload, but filed under a DataView. The report shows only the
        ''' view's sort columns.
        ''' </summary>
        Public Sub Add(ByVal dv As DataView, ByVal hst As Hashtable, ByVal col As DataColumn)
            Dim cc As ColumnContainer = GetColumnContainer(col)
            Dim lvc As LookupValuesContainer = Nothing
            If Not cc.DictLookupDV.TryGetValue(dv, lvc) Then
                lvc = New LookupValuesContainer()
                cc.DictLookupDV.Add(dv, lvc)
            End If
            lvc.Add(hst)
        End Sub

        ''' <summary>
        ''' Records one plain value against a DataView. ShowReport renders these blocks with a
        ''' single-column list and no query section.
        ''' </summary>
        Public Sub Add(ByVal dv As DataView, ByVal val As String, ByVal col As DataColumn)
            Dim cc As ColumnContainer = GetColumnContainer(col)
            Dim ddlc As DDLValuesContainer = Nothing
            If Not cc.DictLookupDDL.TryGetValue(dv, ddlc) Then
                ddlc = New DDLValuesContainer()
                cc.DictLookupDDL.Add(dv, ddlc)
            End If
            ddlc.Add(val)
        End Sub

        ''' <summary>
        ''' Builds one report block: an optional query panel, then the source values and the
        ''' reference data side by side. srcData and cairsData must already be HTML, because they
        ''' are inserted as is.
        ''' </summary>
        Private Function GetDiv(ByVal srcData As String, ByVal cairsData As String, Optional ByVal lookupQuery As String = Nothing) As String
            Dim lookupDivData As String = ""
            ' A Nothing or empty query yields an empty {0}, so no query panel appears. This is how
            ' the single-value blocks and tables without AddQuery omit it.
            If Not String.IsNullOrEmpty(lookupQuery) Then
                Dim divTemplate As New XElement(XName.Get("Div"))
                divTemplate.Add(New XAttribute(XName.Get("class"), "cairs-query"))
                divTemplate.Add(New XElement(XName.Get("H2"), "Cairs.Net Lookup Query"))
                divTemplate.Add(New XElement(XName.Get("Div"), New XAttribute(XName.Get("class"), "table-content"), "{0}"))
                ' The query is plain text, so it is HTML-encoded here, unlike the table arguments.
                lookupDivData = String.Format(divTemplate.ToString, WebUtility.HtmlEncode(lookupQuery))
            End If
            Dim div As New XElement(XName.Get("Div"))
            div.Add(New XAttribute(XName.Get("class"), "top-div"))
            ' The {0}/{1}/{2} markers are written as text and filled only after ToString(). Adding
            ' the HTML strings to XElement directly would escape their tags.
            div.Add(vbLf & "                                     {0}" & vbLf & "                                     ")
            div.Add(New XElement(XName.Get("Div"), New XAttribute(XName.Get("class"), "source-data"), New XElement(XName.Get("H2"), "Source Data"), New XElement(XName.Get("Div"), New XAttribute(XName.Get("class"), "table-content"), "{1}")))
            div.Add(New XElement(XName.Get("Div"), New XAttribute(XName.Get("class"), "cairs-data"), New XElement(XName.Get("H2"), "Cairs.Net Data"), New XElement(XName.Get("Div"), New XAttribute(XName.Get("class"), "table-content"), "{2}")))
            Return String.Format(div.ToString(), lookupDivData, srcData, cairsData)
        End Function

        ''' <summary>
        ''' Report layout per column: an H1 caption, then DataTable blocks, DataView blocks and
        ''' single-value blocks in that order, and a rule before the next column.
        ''' </summary>
        Public Sub ShowReport()
            Dim sb As New StringBuilder
            Dim rootElement As New XElement(XName.Get("HTML"))
            rootElement.Add(New XElement(XName.Get("HEAD"), vbLf & "                               {0}" & vbLf & "                           "))
            rootElement.Add(New XElement(XName.Get("BODY"), vbLf & "                               {1}" & vbLf & "                           "))
            Dim fileHtml As String = rootElement.ToString()
            Dim style As New XElement(XName.Get("STYLE"))
            style.Add(vbLf &
                      "                            .top-div        { clear: both; padding: 30px; }" & vbLf &
                      "                            .cairs-data     { background-color: #E3EFFF; min-width: 300px; float: left; padding: 30px; }" & vbLf &
                      "                            .source-data    { background-color: #EBEBEB; min-width: 300px; float: left; padding: 30px; }" & vbLf &
                      "                            .cairs-query    { background-color: #FFF8E4; min-width: 300px; float: left; padding: 30px; }" & vbLf &
                      "                            hr              { clear:both;}" & vbLf &
                      "                            table td + td   { padding-left: 5px; padding-right: 5px; border-left:2px solid #CCCCCC; }    " & vbLf &
                      "                            .table-content  { max-height: 400px; overflow: auto;}               " & vbLf &
                      vbLf &
                      "                        ")
            For Each kvp As KeyValuePair(Of DataColumn, ColumnContainer) In Me.DictColumn
                ' The caption is encoded after formatting, so characters such as < in it show as
                ' text.
                sb.AppendLine(String.Format(New XElement(XName.Get("H1"), vbLf & "                                       {0}" & vbLf & "                                   ").ToString, WebUtility.HtmlEncode(kvp.Key.Caption)))
                For Each kvpLkpVal As KeyValuePair(Of DataTable, LookupValuesContainer) In kvp.Value.DictLookupDT
                    ' Source side lists the unique Hashtables, reference side dumps the whole
                    ' table, and the query is looked up by the table.
                    sb.AppendLine(GetDiv(GetHstHtml(kvpLkpVal.Value.UniqueHashTableList), GetDTHtml(kvpLkpVal.Key), GetQueryHtml(kvpLkpVal.Key)))
                Next
                For Each kvpLkpVal As KeyValuePair(Of DataView, LookupValuesContainer) In kvp.Value.DictLookupDV
                    sb.AppendLine(GetDiv(GetHstHtml(kvpLkpVal.Value.UniqueHashTableList), GetDVHtml(kvpLkpVal.Key), GetQueryHtml(kvpLkpVal.Key)))
                Next
                For Each kvpLkpVal As KeyValuePair(Of DataView, DDLValuesContainer) In kvp.Value.DictLookupDDL
                    ' Single-value lookups pass Nothing as the query, so their block has no query
                    ' panel.
                    sb.AppendLine(GetDiv(GetLstHtml(kvpLkpVal.Value.UniqueValueList), GetDVHtml(kvpLkpVal.Key), Nothing))
                Next
                sb.AppendLine(New XElement(XName.Get("P"), New XElement(XName.Get("HR"))).ToString)
            Next
            ' The CSS braces in style cause no trouble, since style is a format argument and only
            ' fileHtml is parsed for placeholders.
            fileHtml = String.Format(fileHtml, style, sb.ToString())
            DisplayMessage.ShowHTML("Lookup Error Report", fileHtml, 400, 600, New Point(), FormWindowState.Normal, True)
        End Sub

        ''' <summary>
        ''' Renders every column and row of the table, headed by column captions, with each cell
        ''' converted through StringManip.ObjectToString and encoded.
        ''' </summary>
        Private Function GetDTHtml(ByVal dt As DataTable) As String
            Dim sb As New StringBuilder
            sb.AppendLine("<TABLE>")
            sb.AppendLine("<TR>")
            For Each dc As DataColumn In dt.Columns
                sb.AppendLine(String.Format("<TH>{0}</TH>", WebUtility.HtmlEncode(StringManip.ObjectToString(dc.Caption))))
            Next
            sb.AppendLine("</TR>")
            For Each dr As DataRow In dt.Rows
                sb.AppendLine("<TR>")
                For Each dc As DataColumn In dt.Columns
                    sb.AppendLine(String.Format("<TD>{0}</TD>", WebUtility.HtmlEncode(StringManip.ObjectToString(dr(dc)))))
                Next
                sb.AppendLine("</TR>")
            Next
            sb.AppendLine("</TABLE>")
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Only the columns named in dv.Sort are shown, each comma-separated part, trimmed and
        ''' without ASC or DESC, used as a column name. For example, "Code,Name DESC" gives two columns.
        ''' </summary>
        Private Function GetDVHtml(ByVal dv As DataView) As String
            Dim sb As New StringBuilder
            ' A view with an empty Sort gives no columns, which renders header and data rows with
            ' no cells.
            Dim lstSortKeys As String() = GetSortColumns(dv.Sort)
            sb.AppendLine("<TABLE>")
            sb.AppendLine("<TR>")
            For Each sk As String In lstSortKeys
                ' Each sort name must exist in dv.Table.Columns, because the caption is read
                ' through the name indexer.
                sb.AppendLine(String.Format("<TH>{0}</TH>", WebUtility.HtmlEncode(StringManip.ObjectToString(dv.Table.Columns(sk).Caption))))
            Next
            sb.AppendLine("</TR>")
            ' Rows come from dv.Table in table order, so the view's RowFilter and sort order do
            ' not limit or reorder this table.
            For Each dr As DataRow In dv.Table.Rows
                sb.AppendLine("<TR>")
                For Each sk As String In lstSortKeys
                    sb.AppendLine(String.Format("<TD>{0}</TD>", WebUtility.HtmlEncode(StringManip.ObjectToString(dr(sk)))))
                Next
                sb.AppendLine("</TR>")
            Next
            sb.AppendLine("</TABLE>")
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Headers come from the keys of the first Hashtable only, and every Hashtable adds one row
        ''' of its values in enumeration order. An empty list gives a table with an empty header
        ''' row.
        ''' </summary>
        Private Function GetHstHtml(ByVal lstHst As List(Of Hashtable)) As String
            Dim sb As New StringBuilder
            Dim tabSb As New StringBuilder
            Dim isFirst As Boolean = True
            tabSb.AppendLine("<TR>")
            For Each hst As Hashtable In lstHst
                sb.AppendLine("<TR>")
                For Each ent As DictionaryEntry In hst
                    ' isFirst turns False after the first Hashtable, so later keys never add
                    ' header cells.
                    If isFirst Then
                        tabSb.AppendLine(String.Format("<TH>{0}</TH>", WebUtility.HtmlEncode(Convert.ToString(ent.Key))))
                    End If
                    sb.AppendLine(String.Format("<TD>{0}</TD>", WebUtility.HtmlEncode(StringManip.ObjectToString(ent.Value))))
                Next
                sb.AppendLine("</TR>")
                isFirst = False
            Next
            tabSb.AppendLine("</TR>")
            ' The header row is built last but inserted at the front, and <TABLE> goes in ahead of
            ' it, so the final order is table, header, then data rows.
            sb.Insert(0, tabSb)
            sb.Insert(0, "<TABLE>")
            sb.AppendLine("</TABLE>")
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Splits on commas, trims each part, and drops a trailing " ASC" or " DESC" in any case.
        ''' "Code, Name desc" gives {"Code","Name"}, and "" gives an empty array.
        ''' </summary>
        Private Function GetSortColumns(ByVal sort As String) As String()
            Dim lst As New List(Of String)
            For Each part As String In sort.Split(","c)
                Dim name As String = part.Trim()
                ' The check needs a space before the keyword, so a part that is just "DESC" is
                ' kept as a column name.
                If name.EndsWith(" ASC", StringComparison.OrdinalIgnoreCase) OrElse name.EndsWith(" DESC", StringComparison.OrdinalIgnoreCase) Then
                    name = name.Substring(0, name.LastIndexOf(" "c)).Trim()
                End If
                ' Empty parts, as in "A,,B", are skipped rather than looked up as columns.
                If name.Length > 0 Then lst.Add(name)
            Next
            Return lst.ToArray()
        End Function

        ''' <summary>
        ''' One encoded value per row with no header, used for the distinct single values.
        ''' </summary>
        Private Function GetLstHtml(ByVal lst As IEnumerable(Of String)) As String
            Dim sb As New StringBuilder
            sb.AppendLine("<TABLE>")
            For Each val As String In lst
                sb.AppendLine(String.Format("<TR><TD>{0}</TD></TR>", WebUtility.HtmlEncode(val)))
            Next
            sb.AppendLine("</TABLE>")
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Later calls for the same table overwrite its query, leaving one query per table.
        ''' </summary>
        Public Sub AddQuery(ByVal dt As DataTable, ByVal query As String)
            Me.DictQuery(dt) = query
        End Sub

        ''' <summary>
        ''' Returns the raw query text, despite the name. It gives an empty string when none was
        ''' set, and GetDiv then omits the query panel.
        ''' </summary>
        Private Function GetQueryHtml(ByVal dt As DataTable) As String
            Dim val As String = Nothing
            If Me.DictQuery.TryGetValue(dt, val) Then
                Return val
            Else
                Return String.Empty
            End If
        End Function

        ''' <summary>
        ''' A view shares the query recorded for its underlying table.
        ''' </summary>
        Private Function GetQueryHtml(ByVal dv As DataView) As String
            Return GetQueryHtml(dv.Table)
        End Function

    End Class

End Namespace
