' Turns a Solr XML search response into a result collection, and defines the search categories
' that results and facets are keyed by. ParseXML loads the document once and runs four steps in
' order: the header query time, the result documents, the spell-check collations and the category
' facet counts. Each result document is filled field by field. Its highlighting fragments are then
' looked up by GUID, and its display title and snippet are set either from Solr's highlights or by
' wrapping matches of Query in marker text. SearchQuery carries a search text and category pair.
Imports System.Text.RegularExpressions
Imports Unique.Utilities.Solr

Namespace GlobalSearch
Public Class SearchResultCollection
    ''' <summary>
    ''' Filled by ParseXML in the order the documents appear in the response.
    ''' </summary>
    Public Property SearchResults As List(Of SearchResult)
    Public Property QueryTime As Integer
    Public Property NumFound As Integer
    Public Property Start As Integer
    Public Property SpellCheck As SpellCheck
    Public Property Facets As List(Of Facet)
    Public Property Query As String
    Public Property CategoryKey As SearchCategoryDefinition.CategoryKey
    Public Property IsAutoFuzzySearched As Boolean
    ''' <summary>
    ''' Maximum length of a display snippet built from plain snippet values; used only in
    ''' Solr-highlight mode when a result has no snippet highlight.
    ''' </summary>
    Private Property SnippetLimit As Integer
    ''' <summary>
    ''' Chooses between Solr-supplied highlights and wrapping Query matches in markers; it is fixed
    ''' at construction.
    ''' </summary>
    Private Property UseInternalHighlightLogic As Boolean

    Public Sub New(Optional p_snippetLimit As Integer = 200, Optional p_UseInternalHighlightLogic As Boolean = False)
        SearchResults = New List(Of SearchResult)
        SpellCheck = New SpellCheck
        Facets = New List(Of Facet)
        SnippetLimit = 200
        SnippetLimit = p_snippetLimit
        UseInternalHighlightLogic = p_UseInternalHighlightLogic
    End Sub

    ''' <summary>
    ''' Reads only the total hit count without building a collection; a response without the named
    ''' result node makes the call fail when its attributes are read.
    ''' </summary>
    Public Shared Function GetNumFound(resultXml As String) As Integer
        Dim xd As New System.Xml.XmlDocument
        xd.LoadXml(resultXml)
        Return GetNumFoundFromResultNode(GetResultNode(xd))
    End Function

    Private Shared Function GetResultNode(xd As Xml.XmlDocument) As Xml.XmlNode
        Return xd.SelectSingleNode("/response/result[@name='response']")

    End Function

    Private Shared Function GetNumFoundFromResultNode(ndResult As Xml.XmlNode) As Integer
        ' The attribute text is converted to Integer implicitly, so a non-numeric value throws.
        Return ndResult.Attributes("numFound").Value
    End Function

    ''' <summary>
    ''' Results, collations and facets are appended, not replaced, so a second call on the same
    ''' instance adds to what the first left.
    ''' </summary>
    Public Sub ParseXML(resultXml As String)
        Dim xd As New System.Xml.XmlDocument
        xd.LoadXml(resultXml)
        ' The QTime text is converted implicitly to Integer.
        Me.QueryTime = xd.SelectSingleNode("/response/lst[@name='responseHeader']/int[@name='QTime']").InnerText
        DoParseResultNode(xd)
        DoParseSpellCheck(xd)
        DoParseFacets(xd)
    End Sub

    Private Sub DoParseResultNode(xd As Xml.XmlDocument)
        Dim ndResults As Xml.XmlNode = GetResultNode(xd)
        Me.NumFound = GetNumFoundFromResultNode(ndResults)
        Me.Start = ndResults.Attributes("start").Value

        ' Each child element of the result node is one document, and each of its children is a
        ' typed field whose name attribute picks the property it fills.
        For Each ndRslt As Xml.XmlElement In ndResults.ChildNodes
            Dim result As New SearchResult
            For Each fld As Xml.XmlElement In ndRslt.ChildNodes
                Select Case fld.Attributes("name").Value
                    Case SolrConstants.Fn(SolrConstants.Fields.GUID)
                        result.GUID = GuidHelper.ObjectToGuid(fld.InnerText)
                    Case SolrConstants.Fn(SolrConstants.Fields.SolrCategory)
                        result.CategoryKey = SearchCategoryDefinition.ConvertStringToCategoryKey(fld.InnerText)
                    Case SolrConstants.Fn(SolrConstants.Fields.PrimarySearch)
                        result.Title = fld.InnerText
                    Case SolrConstants.Fn(SolrConstants.Fields.SecondarySearch)
                        ' Snippet keeps every value of the multi-valued field, one list entry per
                        ' child element.
                        result.Snippet = GetChildNodeValues(fld)
                    Case SolrConstants.Fn(SolrConstants.Fields.IndexedDate)
                        result.IndexedDate = SolrCommonHelper.ParseSolrDate(fld.InnerText)
                    Case SolrConstants.Fn(SolrConstants.Fields.SearchTagJson)
                        result.TagJson = fld.InnerText
                    Case Else
                        ' Fields with any other name are kept under their own name, with all of
                        ' their values.
                        result.StoredValues.Add(fld.Attributes("name").Value, GetChildNodeValues(fld))
                End Select
            Next
            ' Highlighting must be read before the display fields are set, because the
            ' Solr-highlight display mode reads TitleHighlight and SnippetHighlight.
            DoParseHighlight(xd, result)
            DoDisplayFields(result)
            Me.SearchResults.Add(result)
        Next
    End Sub

    Private Function GetChildNodeValues(el As Xml.XmlElement) As List(Of String)
        GetChildNodeValues = New List(Of String)
        For Each nd As Xml.XmlNode In el.ChildNodes
            GetChildNodeValues.Add(nd.InnerText)
        Next
    End Function

    Private Sub DoParseHighlight(xd As Xml.XmlDocument, srchRslt As SearchResult)
        ' The highlighting section is keyed by document id and looked up with the GUID's string
        ' form, so a result with no matching entry keeps both highlight properties Nothing.
        Dim ndHighlight As Xml.XmlNode = xd.SelectSingleNode(String.Format("/response/lst[@name='highlighting']/lst[@name='{0}']", srchRslt.GUID))
        If ndHighlight IsNot Nothing Then
            For Each fld As Xml.XmlElement In ndHighlight.ChildNodes
                Select Case fld.Attributes("name").Value
                    Case SolrConstants.Fn(SolrConstants.Fields.PrimarySearch)
                        srchRslt.TitleHighlight = fld.InnerText
                    Case SolrConstants.Fn(SolrConstants.Fields.SecondarySearch)
                        ' Several fragments for the snippet field are joined in order, so
                        ' fragments "a" and "b" give "a ... b".
                        If srchRslt.SnippetHighlight Is Nothing Then
                            srchRslt.SnippetHighlight = fld.InnerText
                        Else
                            srchRslt.SnippetHighlight += " ... " + fld.InnerText
                        End If
                End Select
            Next
        End If
    End Sub

    Private Sub DoParseSpellCheck(xd As Xml.XmlDocument)
        ' Collations are read only when the correctlySpelled flag is present; the flag's text is
        ' converted to Boolean.
        Dim nd As Xml.XmlNode = xd.SelectSingleNode("/response/lst[@name='spellcheck']/lst[@name='suggestions']/bool[@name='correctlySpelled']")
        If nd IsNot Nothing Then
            Me.SpellCheck.IsCorrectlySpelled = nd.InnerText
            Dim ndLstCollation As Xml.XmlNodeList = xd.SelectNodes("/response/lst[@name='spellcheck']/lst[@name='suggestions']/lst[@name='collation']")
            For Each lst As Xml.XmlNode In ndLstCollation
                ' Each collation needs both a collationQuery string and a hits int; if either is
                ' missing, the call fails.
                Me.SpellCheck.Collations.Add(New Collation With
                                             {
                                                 .CollationQuery = lst.SelectSingleNode("str[@name='collationQuery']").InnerText,
                                                 .Hits = lst.SelectSingleNode("int[@name='hits']").InnerText
                                             }
                    )
            Next
        End If
    End Sub

    Private Sub DoDisplayFields(srchRslt As SearchResult)
        If Me.UseInternalHighlightLogic Then
            DoDisplayFields_InternalHighlight(srchRslt)
        Else
            DoDisplayFields_SolrHighlight(srchRslt)
        End If
    End Sub

    ''' <summary>
    ''' Highlights win over plain values; when there are none, snippet values are joined by line
    ''' breaks until the text reaches SnippetLimit.
    ''' </summary>
    Private Sub DoDisplayFields_SolrHighlight(srchRslt As SearchResult)
        With srchRslt
            If .TitleHighlight IsNot Nothing Then
                .DisplayTitle = .TitleHighlight
            Else
                .DisplayTitle = .Title
            End If
            If .SnippetHighlight IsNot Nothing Then
                .DisplaySnippet = .SnippetHighlight
            Else
                If .Snippet IsNot Nothing Then
                    .DisplaySnippet = ""
                    For Each s As String In .Snippet
                        ' Worked example: with a limit of 200 and values of 150 and 100
                        ' characters, the text is 150 after the first value, which is under the
                        ' limit, so a line break and the second value are added for 252; the loop
                        ' stops before any third value, and the cut below trims the text to 200.
                        If .DisplaySnippet.Length < SnippetLimit Then
                            If .DisplaySnippet <> String.Empty Then .DisplaySnippet += vbNewLine
                            .DisplaySnippet += s
                        Else
                            Exit For
                        End If
                    Next
                    If .DisplaySnippet.Length > SnippetLimit Then .DisplaySnippet = .DisplaySnippet.Substring(0, SnippetLimit)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Snippet values are joined with a trailing space after each, and every match of Query in the
    ''' title and snippet is wrapped in |~S~| and |~E~|; with Query "foo-bar", the title "Foo bar"
    ''' becomes "|~S~|Foo|~E~| |~S~|bar|~E~|".
    ''' </summary>
    Private Sub DoDisplayFields_InternalHighlight(srchRslt As SearchResult)
        With srchRslt
            .DisplayTitle = GetHighlightString(.Title)
            If .Snippet IsNot Nothing Then
                For Each s As String In .Snippet
                    ' DisplaySnippet starts as Nothing, which VB string concatenation treats as
                    ' empty.
                    .DisplaySnippet += s + " "
                Next
                .DisplaySnippet = GetHighlightString(.DisplaySnippet)
            End If
        End With
    End Sub

    Private Function GetHighlightString(src As String) As String
        Return HighlightRegex.Replace(src, "|~S~|$0|~E~|")
    End Function

    ''' <summary>
    ''' Built once per instance by HighlightRegex.
    ''' </summary>
    Private m_highlightRegex As Regex
    ''' <summary>
    ''' Each run of non-alphanumeric characters of Query becomes one alternation bar, with bars at the
    ''' ends dropped, so "foo-bar baz" gives
    ''' "(foo|bar|baz)", matched ignoring case. The regex is cached, so later changes to Query are
    ''' not picked up.
    ''' </summary>
    Private ReadOnly Property HighlightRegex As Regex
        Get
            If m_highlightRegex Is Nothing Then
                Dim p = New Regex("[^a-zA-Z0-9]+")
                Dim pattern As String = $"({p.Replace(Query, "|").Trim("|"c)})"
                m_highlightRegex = New Regex(pattern, RegexOptions.IgnoreCase)
            End If
            Return m_highlightRegex
        End Get
    End Property

    Private Sub DoParseFacets(xd As Xml.XmlDocument)
        ' Only facet counts for the category field are read; each int element's name is a category
        ' key name and its text is the count.
        Dim ndFacetCount As Xml.XmlNodeList = xd.SelectNodes(String.Format("/response/lst[@name='facet_counts']/lst[@name='facet_fields']/lst[@name='{0}']/int", SolrConstants.Fn(SolrConstants.Fields.SolrCategory)))
        If ndFacetCount IsNot Nothing Then
            Dim totalCount As Integer = 0
            For Each nd As Xml.XmlNode In ndFacetCount
                ' Parsing throws for a name that is not a CategoryKey member.
                Dim catName As SearchCategoryDefinition.CategoryKey = SearchCategoryDefinition.ConvertStringToCategoryKey(nd.Attributes("name").Value)
                Dim catCount As Integer = nd.InnerText
                Me.Facets.Add(New Facet With {
                    .Name = SearchCategoryDefinition.CategoryKeyCaption(catName),
                    .CategoryKey = catName,
                    .Count = catCount
                })
                totalCount += catCount
            Next
            ' The All facet goes first and carries the sum, so counts of Building 3 and Site 2
            ' give All 5 ahead of them; a zero total adds no All facet.
            If totalCount > 0 Then
                Me.Facets.Insert(0, New Facet With {
                    .Name = SearchCategoryDefinition.CategoryKeyCaption(SearchCategoryDefinition.CategoryKey.All),
                    .CategoryKey = SearchCategoryDefinition.CategoryKey.All,
                    .Count = totalCount
                })
            End If
        End If
    End Sub

End Class

''' <summary>
''' Category key names serve as the values of the results' category field and, with underscores
''' turned into spaces, as captions.
''' </summary>
Public Class SearchCategoryDefinition
    ''' <summary>
    ''' All is the first member, with value 0, and is the key used for the summed facet.
    ''' </summary>
    Public Enum CategoryKey
        All
        Authorization_Code
        Building
        Cell_Phone
        Circuit
        Connection
        DSN_Directory
        Equipment
        Official_Account
        Organization
        Phone_Book
        Profile
        Resource_Manager_Group
        Service
        Set_Device
        Site
        Switch
        Subscriber
        Supervising_Manager
        Telephone_Control_Officer_Group
        Trouble_Ticket
        Unofficial_Account
        Work_Order
        Cisco
        AS5300
        User
        Menu
        Action
        View
        General_Task
        ClientOnlinePartnerOnline
        Release
        Glossary
    End Enum

    Public Shared Function FnCategoryKey(val As CategoryKey) As String
        Return val.ToString
    End Function

    Public Shared ReadOnly Property CategoryKeyCaption(val As CategoryKey) As String
        Get
            ' "Resource_Manager_Group" gives "Resource Manager Group".
            Return val.ToString.Replace("_", " ")
        End Get
    End Property

    Public Shared ReadOnly Property IsInternalCategoryKey(val As CategoryKey) As Boolean
        Get
            ' Only All counts as internal.
            Select Case val
                Case CategoryKey.All
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' All, Menu, Action and View, and the product's own documents (client online, release notes, glossary:
    ''' the "cairs" categories with no action of their own), need no privilege check.
    ''' </summary>
    Public Shared ReadOnly Property IsPrivilegeIndependentCategoryKey(val As CategoryKey) As Boolean
        Get
            Select Case val
                Case CategoryKey.All, CategoryKey.Menu, CategoryKey.Action, CategoryKey.View, CategoryKey.ClientOnlinePartnerOnline, CategoryKey.Release, CategoryKey.Glossary
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Public Shared Function ConvertStringToCategoryKey(val As String) As CategoryKey
        ' Enum.Parse matches member names case-sensitively and throws ArgumentException for
        ' unknown text; numeric strings are also accepted.
        Return [Enum].Parse(GetType(CategoryKey), val)
    End Function

    Public Shared ReadOnly Property CategoryKeyCollection As IEnumerable(Of CategoryKey)
        Get
            ' Values come in ascending numeric order, which here is declaration order with All
            ' first.
            Return [Enum].GetValues(GetType(CategoryKey))
        End Get
    End Property
End Class

''' <summary>
''' Holds the text and category of one search and is marked serializable.
''' </summary>
<Serializable>
Public Class SearchQuery
    Public Property SearchText As String
    Public Property CategoryKey As SearchCategoryDefinition.CategoryKey
End Class
End Namespace
