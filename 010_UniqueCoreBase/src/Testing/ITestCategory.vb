Imports System.Collections.Generic

Namespace Testing

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Defines the interface for creating and setting up an object that will represent a test category.  A
    ''' test category is a collection of objects that are related by type or function or categorized in some 
    ''' manner.
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Interface ITestCategory

#Region "Properties"

        ''' ----------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Test Category name. Usually a short description or unique 
        ''' identifier that represents the general theme of the tests.  
        ''' </summary>
        ''' ----------------------------------------------------------------------------------------------------
        ReadOnly Property Test_Category_Name As String

        ''' ----------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Determine whether or not the tests in the category should be executed
        ''' as part of any tests that are run.
        ''' </summary>
        ''' ----------------------------------------------------------------------------------------------------
        Property Test_This_Category() As Boolean

        ''' <summary>
        ''' ReadOnly stops only replacing the list. Callers can still Add or Remove entries on the
        ''' returned List(Of Group), since List is mutable. Whether such edits reach the category
        ''' depends on whether the implementation returns its own list.
        ''' </summary>
        ReadOnly Property Groups() As List(Of Group)

#End Region

    End Interface

End Namespace
