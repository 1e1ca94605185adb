''' <summary>
''' Helpers of the dependency lookups of an import: a source value is matched against the lookup
''' column as a prefix no longer than the value (ImportDependencyQuery builds
''' "column LIKE 'value%' AND LEN(column) &lt;= ClipLimitOrStringLength(value)"), so that a value
''' an export driver cut at its text limit still finds the full text.
''' </summary>
Public Class ImportUtilities

    ''' <summary>
    ''' The most characters the text drivers of the external sources return for a column (the
    ''' Access/Jet ODBC and OLE DB limit noted on the import templates); a value this long may have
    ''' been cut.
    ''' </summary>
    Public Const ClipLimit As Integer = 255

    ''' <summary>The value without the trailing blanks that fixed-width exports pad text columns with.</summary>
    Public Shared Function LookupFieldRemoveTrailingCharacters(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return value.TrimEnd()
    End Function

    ''' <summary>
    ''' The longest lookup text the value can stand for: its length without trailing blanks, or,
    ''' when it reaches ClipLimit (it may have been cut), the largest length.
    ''' </summary>
    Public Shared Function ClipLimitOrStringLength(ByVal value As String) As Integer
        Dim length As Integer = LookupFieldRemoveTrailingCharacters(value).Length
        If length >= ClipLimit Then Return Integer.MaxValue
        Return length
    End Function

End Class
