' Builds a self-contained HTML report from a list of ReportItem objects, each carrying its own
' errors, warnings and messages. The constructor stores a fixed page skeleton as an XElement with
' an embedded style sheet and placeholder tokens. Reading HtmlText walks ReportItems once,
' appending a summary row and a detail section per item into two StringBuilders and tallying pass,
' fail and warning counts from each item's summary icon. It then serializes the skeleton and swaps
' each token for generated markup by plain string replacement. Summary cells link to detail tables
' through anchors made of the item's TagID plus a suffix, and the icon enum names double as CSS
' class names.
Imports System.Net
Imports System.Text

Public Class HtmlErrorReportTemplate

#Region "Inner Classes"
    ''' <summary>
    ''' Pairs a placeholder token with the text that replaces it; FindAndReplaceText applies a list
    ''' of these in the order given.
    ''' </summary>
    Private Class FindReplace
        Public Property Find As String
        Public Property Replace As String

        Public Sub New(p_find As String, p_replace As String)
            Me.Find = p_find
            Me.Replace = p_replace
        End Sub
    End Class

    ''' <summary>
    ''' Each member name is used verbatim as a CSS class by GetIconClass, so it has to match an icon
    ''' class in the constructor's style sheet; renaming a member drops its icon from the page.
    ''' </summary>
    Public Enum IconType
        IconInfoEncoded
        IconErrorEncoded
        IconSuccessEncoded
        IconWarningEncoded
    End Enum

    ''' <summary>
    ''' One row of the summary table and one section of the detailed report. Errors, Warnings and
    ''' Messages become separate detail tables, and their counts drive both the summary columns and
    ''' the default icon.
    ''' </summary>
    Public Class ReportItem
        ''' <summary>
        ''' Shared by every ReportItem in the process, so TagID values are unique even across items
        ''' of different reports; it only ever increases.
        ''' </summary>
        Private Shared m_IDCount As Integer = 0

        Public Sub New()

        End Sub

        Private Property m_Name As String
        Public Property Name As String
            Get
                Return Me.m_Name
            End Get
            Set(value As String)
                Me.m_Name = value
                ' Clearing the cached ID means the next TagID read draws a fresh number from the
                ' shared counter, e.g. an item that had "4" gets "7" if three IDs were issued
                ' meanwhile, so a renamed item gets new anchors.
                Me.m_ID = Nothing
            End Set
        End Property
        Public Property Description As String
        Public Property HasPassed As Boolean
        Public Property Errors As New List(Of String)
        Public Property Warnings As New List(Of String)
        Public Property Messages As New List(Of String)
        Public Property DetailDescription As String
        Private Property m_ID As String = Nothing
        ''' <summary>
        ''' Lazily assigned: the first read takes the current counter value and advances it, so
        ''' numbers follow the order items are first read, not the order they were created. With the
        ''' counter at 0, reading A then B gives "0" and "1".
        ''' </summary>
        Public ReadOnly Property TagID As String
            Get
                If m_ID Is Nothing Then
                    m_ID = m_IDCount.ToString()
                    m_IDCount = m_IDCount + 1
                End If
                Return m_ID
            End Get
        End Property

        Private m_SummaryIcon As IconType?
        Public Property SummaryIcon As IconType?
            Get
                ' The computed icon is cached, so it reflects the lists at the first read; entries
                ' added to Errors later do not change it unless the property is set to Nothing,
                ' which makes the next read recompute. Because of this the getter never returns an
                ' empty value.
                If Not m_SummaryIcon.HasValue Then
                    ' Picks the worst kind present: an item with 2 warnings and 5 messages gets
                    ' the warning icon, and one with all three lists empty gets the success icon.
                    ' HasPassed plays no part in this choice.
                    If Me.Errors.Count > 0 Then
                        m_SummaryIcon = IconType.IconErrorEncoded
                    ElseIf Me.Warnings.Count > 0 Then
                        m_SummaryIcon = IconType.IconWarningEncoded
                    ElseIf Me.Messages.Count > 0 Then
                        m_SummaryIcon = IconType.IconInfoEncoded
                    Else
                        m_SummaryIcon = IconType.IconSuccessEncoded
                    End If
                End If

                Return m_SummaryIcon
            End Get
            Set(value As IconType?)
                m_SummaryIcon = value
            End Set
        End Property
    End Class

#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Page skeleton built once in the constructor and never modified; HtmlText serializes it on
    ''' each read and edits only the resulting string, so every read starts from the same tokens.
    ''' </summary>
    Private html As XElement

    ''' <summary>
    ''' Tokens contain only letters and underscores, so XML serialization of the skeleton leaves
    ''' them unchanged and a plain string replace can find them afterwards.
    ''' </summary>
    Private Const ___MAIN_TITLE___ As String = "___MAIN_TITLE___"
    Private Const ___OVERVIEW_TITLE___ As String = "___OVERVIEW_TITLE___"
    Private Const ___DETAILED_REPORT_TITLE___ As String = "___DETAILED_REPORT_TITLE___"
    Private Const ___SUMMARY_TABLE_CONTENT___ As String = "___SUMMARY_TABLE_CONTENT___"
    Private Const ___DETAIL_CONTENT___ As String = "___DETAIL_CONTENT___"
    Private Const ___SUMMARY_COUNT_TABLE_CONTENT___ As String = "___SUMMARY_COUNT_TABLE_CONTENT___"
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Instantiates a new instance of the <see cref="HtmlErrorReportTemplate"/> class.
    ''' </summary>
    Public Sub New()
        ' A VB XML literal, so the skeleton must stay well-formed XML. Token text marks where
        ' generated markup goes; ___MAIN_TITLE___ appears both inside the title element and at the
        ' start of the body, and both occurrences receive the same replacement.
        html = <html xmlns:msxsl="urn:schemas-microsoft-com:xslt">
                       <head>
                           <meta http-equiv="X-UA-Compatible" content="IE=Edge"/>
                           <meta content="en-us" http-equiv="Content-Language"/>
                           <meta content="text/html; charset=utf-16" http-equiv="Content-Type"/>
                           <title _locID="ConversionReport0">
          ___MAIN_TITLE___
        </title>
                           <style> 
                    /* Body style, for the entire document */
                    body
                    {
                        background: #F3F3F4;
                        color: #1E1E1F;
                        font-family: "Segoe UI", Tahoma, Geneva, Verdana, sans-serif;
                        padding: 0;
                        margin: 0;
                    }

                    /* Header1 style, used for the main title */
                    h1
                    {
                        padding: 10px 0px 10px 10px;
                        font-size: 21pt;
                        background-color: #E2E2E2;
                        border-bottom: 1px #C1C1C2 solid; 
                        color: #201F20;
                        margin: 0;
                        font-weight: normal;
                    }

                    /* Header2 style, used for "Overview" and other sections */
                    h2
                    {
                        font-size: 18pt;
                        font-weight: normal;
                        padding: 15px 0 5px 0;
                        margin: 0;
                    }

                    /* Header3 style, used for sub-sections, such as project name */
                    h3
                    {
                        font-weight: normal;
                        font-size: 15pt;
                        margin: 0;
                        padding: 15px 0 5px 0;
                        background-color: transparent;
                    }

                    /* Color all hyperlinks one color */
                    a
                    {
                        color: #1382CE;
                    }

                    /* Table styles */ 
                    table
                    {
                        border-spacing: 0 0;
                        border-collapse: collapse;
                        font-size: 10pt;
                    }

                    table th
                    {
                        background: #E7E7E8;
                        text-align: left;
                        text-decoration: none;
                        font-weight: normal;
                        padding: 3px 6px 3px 6px;
                    }

                    table td
                    {
                        vertical-align: top;
                        padding: 3px 6px 5px 5px;
                        margin: 0px;
                        border: 1px solid #E7E7E8;
                        background: #F7F7F8;
                    }

                    /* Local link is a style for hyperlinks that link to file:/// content, there are lots so color them as 'normal' text until the user mouse overs */
                    .localLink
                    {
                        color: #1E1E1F;
                        background: #EEEEED;
                        text-decoration: none;
                    }

                    .localLink:hover
                    {
                        color: #1382CE;
                        background: #FFFF99;
                        text-decoration: none;
                    }

                    /* Center text, used in the over views cells that contain message level counts */ 
                    .textCentered
                    {
                        text-align: center;
                    }

                    /* The message cells in message tables should take up all avaliable space */
                    .messageCell
                    {
                        width: 100%;
                    }

                    /* Padding around the content after the h1 */ 
                    #content 
                    {
	                    padding: 0px 12px 12px 12px; 
                    }

                    /* The overview table expands to width, with a max width of 97% */ 
                    #overview table
                    {
                        width: auto;
                        max-width: 75%; 
                    }

                    /* The messages tables are always 97% width */
                    #messages table
                    {
                        width: 97%;
                    }

                    .detailDescription
                    {
                        color: #444444;
                    }

                    /* All Icons */
                    .IconSuccessEncoded, .IconInfoEncoded, .IconWarningEncoded, .IconErrorEncoded
                    {
                        min-width:18px;
                        min-height:18px; 
                        background-repeat:no-repeat;
                        background-position:center;
                    }

                    /* Success icon encoded */
                    .IconSuccessEncoded
                    {
                        background-image: url(data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAACXBIWXMAAA7EAAAOxAGVKw4bAAABOElEQVR4XqVTIWvDQBh9HVWBwWzEYGow19KpQiBqrqKiYqpVkf0BcTX9ASdr2jBZMRFRe1CYysjcYDAoTIS5wCB6eXAXsjt2YezBme/73vfeF156MFBV1QLAHEBotCSAxPO8HVo4axGv6pfnn/k2lnEYPARoP9bY4wxnoUAHUIV8/bS+OLwf4MLsZobl7bIEMKzdnLSDR5GJTjKxf92Ds+SAJ/Dm2tqAjd8wuZ4gizKk92mzhBxy6WDOggvRKAKxed78cEIuF4THj6NT3T/3UXwVSN9SaChOyAV/ULfRhwHeScWVXIEw1C2YDqiklTvV9QIZXAZQoBIVqexUVxzJBQnDYbuAU11xEp1EpnBgBcmdxpc6iUOdxGk8jkvDSVeUp81HZKaZbW4Vd0LdZ9/MHmc4qzj49+/8DReTp9S7vY7uAAAAAElFTkSuQmCC);
                    }

                    /* Information icon encoded */
                    .IconInfoEncoded
                    {
                        background-image: url(data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAACXBIWXMAAA7EAAAOxAGVKw4bAAABBElEQVR4Xs2TsYrCQBCG1wVFo3DXWHkHNvZJIdem8AXiA5i8xRXWFvcWiVibF7BIKxamtwmolY2FxsNrnF9GiVkSCGnuh2GL2e9nZvm3IlKK49ihw6YyU62AytM0zU0ClQTYpcNfHv50d3MRi/31hR50asLpNcRXuxoSYJFRxAZPeP29Or3Po1+RJ5iM9eaRMAMmkhv+JDwr8G70ea+kMB3uggEosfNj7BwpJmDAYgI7C/6YblGZJmBhYKYfTF1BFTOmFCX1PwwChKSomAlg4CEcRcWMJ5FtxHPYrReCwYCVDFg//dYRjcwcqFG2no/IH8OgRjgz33g/dWf0cAd3mRGlv/MNZL1xS4xD8eEAAAAASUVORK5CYII=);
                    }

                    /* Warning icon encoded */
                    .IconWarningEncoded
                    {
                        background-image: url(data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAACXBIWXMAAA7EAAAOxAGVKw4bAAAAx0lEQVR4XpWSMQ7CMAxFf4xAyBMLCxMrO8dhaBcuwdCJS3RJBw7SA/QGTCxdWJgiQYWKXJWKIXHIlyw5lqr34tQgEOdcBsCOx5yZK3hCCKdYXneQkh4pEfqzLfu+wVDSyyzFoJjfz9NB+pAF+eizx2Vruts0k15mPgvS6GYvpVtQhB61IB/dk6AF6fS4Ben0uIX5odtFe8Q/eW1KvFeH4e8khT6+gm5B+t3juyDt7n0jpe+CANTd+oTUjN/U3yVaABnSUjFz/gFq44JaVSCXeQAAAABJRU5ErkJggg==);
                    }

                    /* Error icon encoded */
                    .IconErrorEncoded
                    {
                        background-image: url(data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAACXBIWXMAAA7EAAAOxAGVKw4bAAABP0lEQVR4XqWTvUoDQRSFr4NBWRAD+gA+gMXmDWJlFbC3iCBY2Qm2YmttKyhYaaFtGiPY2CWFD2BjEwiugkv8XecbcmHmEgTJgUs2371ndmY4OyNGZVluedD21TStW19nWZadKrDGFV+915tONdhsVU/LkhSMHjPMqi/sYAx6b3s79Y/Lc/lLc9u7kh0cFR40/G4e3ZhflYf7wVxbzUNZKX8/ORZm8cAdZ/66v8tpYFy67lLJIpYziwev48JGHsRyi3UdVnNgsfDg5fzpZTXz6rt4rhC/0TO9ZBbvrBh9PvRluLGWvPXnpYCFnpWTKWUXiM/Mm6n4TiYGqKvBMefn/0SmwcLriOe8D4fKnlnvBBYLD15NIinMNUjIXFjMNY19n8RGEmUSRkj+HWUeAKy6cNGR2npLrGD0mFEzfOrP+Rf4+xT8EskwMAAAAABJRU5ErkJggg==);
                    }
                 </style>
                       </head>


                       <body>
         ___MAIN_TITLE___
         <div id="content">
             ___OVERVIEW_TITLE___
             <div id="overview">
				<div>
					___SUMMARY_COUNT_TABLE_CONTENT___
                 </div>
                 <p/>
                        <table>
                        ___SUMMARY_TABLE_CONTENT___
				</table>
                    </div>
                 <p/>
             ___DETAILED_REPORT_TITLE___
             <div id="messages">
                 ___DETAIL_CONTENT___
             </div></div>

                       </body>

                   </html>
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Gets or sets the main title.
    ''' </summary>
    Public Property MainTitle As String

    ''' <summary>
    ''' Gets or sets the overview title.
    ''' </summary>
    Public Property OverviewTitle As String = "Overview"

    ''' <summary>
    ''' Gets or sets the detailed report title.
    ''' </summary>
    Public Property DetailedReportTitle As String = "Detailed Report"

    ''' <summary>
    ''' Header text for the name and description columns of the summary table, HTML-encoded when
    ''' AppendSummaryHeader writes the header row.
    ''' </summary>
    Public Property NameColumnTitle As String
    Public Property DescriptionColumnTitle As String

    ''' <summary>
    ''' Gets or sets the report Items.
    ''' </summary>
    Public Property ReportItems As New List(Of ReportItem)

    ''' <summary>
    ''' Gets or sets a value indicating whether to show the count summary.
    ''' </summary>
    Public Property ShowCountSummary As Boolean = True

    ''' <summary>
    ''' Gets or sets a value indicating whether to show the description column.
    ''' </summary>
    Public Property ShowDescriptionColumn As Boolean = True

    ''' <summary>
    ''' Gets or sets a value indicating whether to show the error column.
    ''' </summary>
    Public Property ShowErrorColumn As Boolean = True

    ''' <summary>
    ''' Gets or sets a value indicating whether to show the warning column.
    ''' </summary>
    Public Property ShowWarningColumn As Boolean = True

    ''' <summary>
    ''' Gets or sets a value indicating whether to show the message column.
    ''' </summary>
    Public Property ShowMessageColumn As Boolean = True
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Gets the icon class.
    ''' </summary>
    ''' <param name="icon">The icon.</param>
    ''' <returns></returns>
    Private Function GetIconClass(icon As IconType) As String
        ' Enum ToString yields the member name, e.g. IconType.IconErrorEncoded gives
        ' "IconErrorEncoded", the CSS class carrying that icon's background image.
        Return icon.ToString()
    End Function

    ''' <summary>
    ''' Gets error tagID for a ReportItem.
    ''' </summary>
    ''' <param name="tagID">The tagID of the top level ReportItem.</param>
    ''' <returns></returns>
    Private Function GetErrorTagID(tagID As String) As String
        ' Anchor ids are the item's TagID plus a kind suffix, e.g. "3" gives "3_Error"; the
        ' summary count links and the detail table ids both go through these helpers, which keeps
        ' them matching.
        Return tagID + "_Error"
    End Function

    ''' <summary>
    ''' Gets warning tagID for a ReportItem.
    ''' </summary>
    ''' <param name="tagID">The tagID of the top level ReportItem.</param>
    ''' <returns></returns>
    Private Function GetWarningTagID(tagID As String) As String
        Return tagID + "_Warning"
    End Function

    ''' <summary>
    ''' Gets message tagID for a ReportItem.
    ''' </summary>
    ''' <param name="tagID">The tagID of the top level ReportItem.</param>
    ''' <returns></returns>
    Private Function GetMessageTagID(tagID As String) As String
        Return tagID + "_Message"
    End Function

    ''' <summary>
    ''' Appends the summary table header.
    ''' </summary>
    ''' <param name="summary">The summary.</param>
    Private Sub AppendSummaryHeader(summary As StringBuilder)
        ' The columns written here must mirror AppendSummaryTRFragment, which checks the same Show
        ' flags in the same order, so headers line up with cells; the leading empty header sits
        ' over the icon column.
        summary.AppendLine("<tr>")
        summary.Append("<th></th>")
        summary.Append(String.Format("<th _locID='ProjectTableHeader'>{0}</th>", WebUtility.HtmlEncode(NameColumnTitle)))

        If ShowDescriptionColumn Then summary.Append(String.Format("<th _locID='PathTableHeader'>{0}</th>", WebUtility.HtmlEncode(DescriptionColumnTitle)))

        If ShowErrorColumn Then summary.Append("<th _locID='ErrorsTableHeader'>Errors</th>")
        If ShowWarningColumn Then summary.Append("<th _locID='WarningsTableHeader'>Warnings</th>")
        If ShowMessageColumn Then summary.Append("<th _locID='MessagesTableHeader'>Messages</th>")
        summary.Append("</tr>")
    End Sub

    ''' <summary>
    ''' Appends the summary tr fragment.
    ''' </summary>
    ''' <param name="summary">The summary.</param>
    ''' <param name="r">The evaluation.</param>
    Private Sub AppendSummaryTRFragment(summary As StringBuilder, r As ReportItem)
        summary.Append("<tr>")
        ' Reading SummaryIcon here fills in its default if unset, so Value always has something,
        ' and it also fixes the item's icon for the pass/fail tally later in HtmlText.
        summary.Append(String.Format("<td class='{0}'>", GetIconClass(r.SummaryIcon.Value)))
        ' If this is the item's first TagID read, this is where its number is assigned, so
        ' unnumbered items are numbered in list order. The name is encoded with line breaks turned
        ' into <br/>.
        summary.Append(String.Format("<td><strong><a href='#{0}'>{1}</a></strong></td>", r.TagID, GetFormattedCellContent(r.Name)))

        If ShowDescriptionColumn Then summary.Append(String.Format("<td>{0}</td>", GetFormattedCellContent(r.Description)))

        ' Each count links to the detail table whose id GetErrorTagID builds, e.g. "#3_Error";
        ' counts are integers and need no encoding.
        If ShowErrorColumn Then summary.Append(String.Format("<td Class='textCentered'><a href='#{0}'>{1}</a></td>", GetErrorTagID(r.TagID), r.Errors.Count))
        If ShowWarningColumn Then summary.Append(String.Format("<td Class='textCentered'><a href='#{0}'>{1}</a></td>", GetWarningTagID(r.TagID), r.Warnings.Count))
        If ShowMessageColumn Then summary.Append(String.Format("<td Class='textCentered'><a href='#{0}'>{1}</a></td>", GetMessageTagID(r.TagID), r.Messages.Count))

        summary.Append("</tr>")
    End Sub

    ''' <summary>
    ''' Appends the detail fragment.
    ''' </summary>
    ''' <param name="content">The content.</param>
    ''' <param name="r">The evaluation.</param>
    Private Sub AppendDetailFragment(ByRef content As StringBuilder, r As ReportItem)
        ' Holds one item's heading, description and up to three message tables; since
        ' AppendDetailTR writes nothing for an empty list, an item with no entries yields only
        ' heading and description.
        content.AppendLine("<Div>")
        ' The name is encoded here without the line-break conversion used in the summary row, so a
        ' CrLf inside it stays plain whitespace.
        content.AppendLine(String.Format("<a id='{0}'><h3>{1}</h3></a>", r.TagID, WebUtility.HtmlEncode(r.Name)))
        ' The XML literal serializes to a string with a {0} slot before String.Format fills it, so
        ' the encoded description is not escaped a second time.
        content.AppendLine(String.Format(<Div class="detailDescription">{0}</Div>.ToString(), WebUtility.HtmlEncode(r.DetailDescription)))

        ' Fixed order of errors, warnings, then messages; the icon passed with each list selects
        ' the anchor suffix and column title inside AppendDetailTR.
        AppendDetailTR(content, r.Errors, IconType.IconErrorEncoded, r.TagID)
        AppendDetailTR(content, r.Warnings, IconType.IconWarningEncoded, r.TagID)
        AppendDetailTR(content, r.Messages, IconType.IconInfoEncoded, r.TagID)
        content.AppendLine("</Div>")
    End Sub

    ''' <summary>
    ''' Appends the detail tr.
    ''' </summary>
    ''' <param name="content">The content.</param>
    ''' <param name="messages">The messages.</param>
    ''' <param name="icon">The icon.</param>
    ''' <param name="mainTagID">The main tag identifier.</param>
    Private Sub AppendDetailTR(ByRef content As StringBuilder, messages As IEnumerable(Of String), icon As IconType, mainTagID As String)
        ' A Nothing or empty list writes no table at all, not even the anchored header row.
        If messages Is Nothing OrElse messages.Count = 0 Then Return
        Dim msg As String
        Dim iconTagID As String = ""
        Dim iconTitle As String = ""
        ' Only the three message icons have a case; passing IconSuccessEncoded would leave the
        ' table id and header title as empty strings.
        Select Case icon
            Case IconType.IconErrorEncoded
                iconTagID = GetErrorTagID(mainTagID)
                iconTitle = "Error"
            Case IconType.IconWarningEncoded
                iconTagID = GetWarningTagID(mainTagID)
                iconTitle = "Warning"
            Case IconType.IconInfoEncoded
                iconTagID = GetMessageTagID(mainTagID)
                iconTitle = "Message"
        End Select

        ' This id is the target of the matching count link in the summary row, e.g. "3_Warning".
        content.AppendLine(String.Format("<table id='{0}'>", iconTagID))
        content.AppendLine("<tr>")
        content.AppendLine("    <th></th>")
        content.AppendLine(String.Format("    <th class='messageCell'>{0}</th>", iconTitle))
        content.AppendLine("</tr>")

        ' Each message gets an empty cell styled with the icon's CSS class, then its text encoded
        ' with CrLf turned into <br/> by GetFormattedCellContent.
        For Each msg In messages
            content.AppendLine(String.Format(<tr>
                                                     <td class="{0}"></td>
                                                     <td class="messageCell">{1}</td>
                                                 </tr>.ToString(), GetIconClass(icon), GetFormattedCellContent(msg)))
        Next
        content.AppendLine("</table>")
    End Sub

    ''' <summary>
    ''' Gets the formatted cell content.
    ''' </summary>
    ''' <param name="msg">The MSG.</param>
    ''' <returns></returns>
    Private Function GetFormattedCellContent(msg As String) As String
        ' Null and empty text both produce an empty cell.
        If Not String.IsNullOrEmpty(msg) Then
            ' Encoding runs before the replace so the inserted <br/> tags survive as markup: "a<b"
            ' + CrLf + "c" becomes "a&lt;b<br/>c". Only the CrLf pair is converted; a lone LF
            ' passes through as is.
            Return WebUtility.HtmlEncode(msg).Replace(vbCrLf, "<br/>")
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Finds and replace parameterized test in a string.
    ''' </summary>
    ''' <param name="str">The string.</param>
    ''' <param name="findReplaceList">The find replace list.</param>
    ''' <returns></returns>
    Private Function FindAndReplaceText(str As String, ParamArray findReplaceList As FindReplace()) As String
        ' Pairs run one after another on the accumulated string, and String.Replace substitutes
        ' every occurrence of a token, so text inserted by an earlier pair is also searched by
        ' later pairs.
        Dim ret As String = str
        For Each findReplace As FindReplace In findReplaceList
            ret = ret.Replace(findReplace.Find, findReplace.Replace)
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Gets the summary count tr fragment.
    ''' </summary>
    ''' <param name="passCount">The pass count.</param>
    ''' <param name="failCount">The fail count.</param>
    ''' <param name="warningCount">The warning count.</param>
    ''' <returns></returns>
    Private Function GetSummaryCountTRFragment(passCount As Integer, failCount As Integer, warningCount As Integer) As String
        ' With ShowCountSummary off, the token becomes an empty string and its wrapping div stays
        ' empty.
        If Me.ShowCountSummary Then
            Dim summary As New StringBuilder()
            summary.Append("<table>")
            ' Appending an XElement adds its serialized text, the same form the other rows get
            ' through an explicit ToString.
            summary.Append(<tr>
                                   <th></th>
                                   <th>Status</th>
                                   <th>Count</th>
                               </tr>)

            ' Rows come in the order Fail, Warning, Pass; the format slots run opposite to the
            ' markup order, {1} for the icon class and {0} for the count.
            summary.Append(String.Format(<tr>
                                                 <td class="{1}"/><td>Fail</td><td>{0}</td>
                                             </tr>.ToString(), failCount, GetIconClass(IconType.IconErrorEncoded)))
            summary.Append(String.Format(<tr>
                                                 <td class="{1}"/><td>Warning</td><td>{0}</td>
                                             </tr>.ToString(), warningCount, GetIconClass(IconType.IconWarningEncoded)))
            summary.Append(String.Format(<tr>
                                                 <td class="{1}"/><td>Pass</td><td>{0}</td>
                                             </tr>.ToString(), passCount, GetIconClass(IconType.IconSuccessEncoded)))
            summary.Append("</table>")
            Return summary.ToString()
        Else
            Return String.Empty
        End If
    End Function
#End Region


#Region "Public Methods"
    ''' <summary>
    ''' Gets the HTML text.
    ''' </summary>
    ''' <value>
    ''' The HTML text.
    ''' </value>
    Public ReadOnly Property HtmlText As String
        Get
            ' Everything is rebuilt on each read, so changes to ReportItems, titles or the Show
            ' flags take effect the next time the property is read.
            Dim summaryTable As New StringBuilder()

            'Summary Table
            Me.AppendSummaryHeader(summaryTable)
            Dim detailContent As New StringBuilder()
            ' Items with the info icon, meaning only messages, match no case below, so the three
            ' counts need not add up to ReportItems.Count. Example: one error item, two empty
            ' items and one message-only item give Fail 1, Pass 2, Warning 0.
            Dim passCount As Integer = 0
            Dim failCount As Integer = 0
            Dim warningCount As Integer = 0
            ' A single pass feeds both builders, so summary rows and detail sections keep the same
            ' item order.
            For Each e As ReportItem In Me.ReportItems
                Me.AppendSummaryTRFragment(summaryTable, e)
                Me.AppendDetailFragment(detailContent, e)

                'Count Data

                Select Case e.SummaryIcon
                    Case IconType.IconSuccessEncoded
                        passCount += 1
                    Case IconType.IconErrorEncoded
                        failCount += 1
                    Case IconType.IconWarningEncoded
                        warningCount += 1
                End Select

            Next

            ' Serializing first and replacing text afterwards lets the generated HTML strings go
            ' in as raw markup instead of being escaped as XML text content.
            Dim retHTML As String = Me.html.ToString()

            ' Titles go through XML-literal embedded expressions, which escape their text; an
            ' empty or Nothing title replaces its token with an empty string, removing that
            ' heading entirely.
            retHTML = Me.FindAndReplaceText(retHTML,
                                                        New FindReplace(___MAIN_TITLE___, If(Not String.IsNullOrEmpty(Me.MainTitle), (<h1 _locID="ConversionReport"><%= Me.MainTitle %></h1>).ToString(), "")),
                                                        New FindReplace(___OVERVIEW_TITLE___, If(Not String.IsNullOrEmpty(Me.OverviewTitle), (<h2 _locID="OverviewTitle"><%= Me.OverviewTitle %></h2>).ToString(), "")),
                                                        New FindReplace(___DETAILED_REPORT_TITLE___, If(Not String.IsNullOrEmpty(Me.DetailedReportTitle), (<h2 _locID="SolutionAndProjectsTitle"><%= Me.DetailedReportTitle %></h2>).ToString(), "")),
                                                        New FindReplace(___SUMMARY_TABLE_CONTENT___, summaryTable.ToString()),
                                                        New FindReplace(___DETAIL_CONTENT___, detailContent.ToString()),
                                                        New FindReplace(___SUMMARY_COUNT_TABLE_CONTENT___, GetSummaryCountTRFragment(passCount, failCount, warningCount)))

            Return retHTML
        End Get
    End Property
#End Region

End Class
