Namespace Schema

    ''' <summary>
    ''' Names shared by the tables whose records relate to a site.
    ''' </summary>
    Public NotInheritable Class SiteItemDefinitions
        ''' <summary>
        ''' The column that relates a record to its site (Site.Fields.GUID).
        ''' </summary>
        Public Const SiteGuidFieldName As String = "SiteGUID"
    End Class

End Namespace
