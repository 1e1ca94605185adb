Namespace BusinessBase

''' <summary>
''' Identifies the dropdown list as having a value (KeyField) and text (ValueField) field
''' along with a method for pre-fetching the list data in pages
''' </summary>
Public Interface IDropdownList

    ReadOnly Property KeyField As String
    ReadOnly Property ValueField As String
    ''' <summary>
    ''' LoadPage fetches one page of list data. pageSize is UInt16, so it can never be negative.
    ''' </summary>
    Function LoadPage(ByVal pageNumber As Integer, pageSize As UInt16) As IMasterPropertyList

End Interface
End Namespace
