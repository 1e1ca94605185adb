Imports Unique.Utilities.Solr
Namespace GlobalSearch

    ''' <summary>
    ''' Represents a search category
    ''' </summary>
    ''' <typeparam name="C">A class type with properties that hold the data that will be specific to each implementation of your search.</typeparam>
    ''' <typeparam name="P">A class type with properties that hold the project specific that has a keen interest in this particular search result.</typeparam>
    Public Class SearchCategory(Of C, P)

        Public Property CategoryKey As SearchCategoryDefinition.CategoryKey
        Public Property EntityKey As SolrConstants.Entity
        Public Property Caption As String
        Public Property MenuKey As String
        Public Property PrimaryField As String
        Public Property SchemaType As Type
        Public Property ClientData As C
        Public Property ProjectData As P

    End Class

    ''' <summary>
    ''' Represents a single search result 
    ''' </summary>
    <Serializable()>
    Public Class SearchResult

        ''' <summary>
        ''' The category a search result belongs to
        ''' </summary>
        Public Property CategoryKey As SearchCategoryDefinition.CategoryKey
        ''' <summary>
        ''' The title of the search result
        ''' </summary>
        Public Property Title As String
        ''' <summary>
        ''' The unique identifier of the search result
        ''' </summary>
        Public Property GUID As Guid
        ''' <summary>
        ''' The content snippet returned from the Solr search index
        ''' </summary>
        Public Property Snippet As List(Of String)
        ''' <summary>
        ''' The date the search resulted was indexed
        ''' </summary>
        Public Property IndexedDate As Date
        ''' <summary>
        ''' The resulting Solr document as a dictionary of field names and a list of values (Collection of String if the field is multi-valued) from the response set.
        ''' </summary>
        Public Property StoredValues As Dictionary(Of String, List(Of String)) = New Dictionary(Of String, List(Of String))

        Public Property TitleHighlight As String
        Public Property SnippetHighlight As String

        ''' <summary>
        ''' A property to hold the option to modify the title before displaying it in the searchresults and basesearchwindow.
        ''' </summary>
        Public Property DisplayTitle As String

        ''' <summary>
        ''' A property to hold the option to modify the snippet before displaying it in the searchresults and basesearchwindow.
        ''' </summary>
        Public Property DisplaySnippet As String

        Public Property TagJson As String

        Public Property IsLocked As Boolean

    End Class

    ''' <summary>
    ''' Represents whether a search term returned by Solr is spelled correctly or suggestions to the correct spelling.
    ''' </summary>
    Public Class Collation

        ''' <summary>
        ''' A suggestion for the correctly spelled search term.
        ''' </summary>
        Public Property CollationQuery As String

        ''' <summary>
        ''' The estimate number of hits, if a collatequery was used to search Solr instead of the original search term.
        ''' </summary>
        Public Property Hits As Integer

    End Class

    ''' <summary>
    ''' Represents whether a search term returned by Solr is spelled correctly or suggestions to the correct spelling.
    ''' </summary>
    Public Class SpellCheck
        ''' <summary>
        '''  Indicates whether a search term was correctly spelled and if not, then the Collations property contains suggestions.
        ''' </summary>
        Public Property IsCorrectlySpelled As Boolean

        ''' <summary>
        ''' Contains suggestions for the correct spelling of the search term.
        ''' </summary>
        Public Property Collations As New List(Of Collation)


    End Class

    Public Class Facet
        ''' <summary>
        ''' The name of the search categoy or facet.
        ''' </summary>
        Public Property Name As String

        ''' <summary>
        ''' The number of hits for this facet.
        ''' </summary>
        Public Property Count As Integer

        Public Property CategoryKey As SearchCategoryDefinition.CategoryKey
    End Class


End Namespace
