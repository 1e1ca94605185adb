' Gives business objects that have no DTO of their own a base on top of BusinessBase(Of BO),
' adding a display-customization key, a default action class for permission checks, and
' registration of lookup-translated properties. The class and most imports compile only when
' TARGET_DB is not "CUBIX"; SQL and LOCAL builds import WelbeNex.Translations, and other targets
' import WelbeNex.Cairs.Translations. The three RegisterProperty overloads chain into one another,
' and the last one builds the TranslatedPropertyDetail and stores it in Properties.
' BusinessObjectCustomData derives from this class and reads ActionClassName in its CanRead,
' CanInsert, CanUpdate and CanDelete checks.
Imports Unique.Base
Imports Unique.Base.Core
#If TARGET_DB <> "CUBIX" Then
Imports System.Diagnostics.CodeAnalysis
Imports System.Reflection
Imports Unique.Base.Translations
Imports WelbeNex.Security
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports WelbeNex.BO.Customization
Imports Unique.Utilities
Imports Unique.Utilities.Search
#If TARGET_DB = "SQL" Or TARGET_DB = "LOCAL" Then
Imports WelbeNex.Translations
#ElseIf TARGET_DB <> "CUBIX" And TARGET_DB <> "LOCAL" Then
Imports WelbeNex.Cairs.Translations
#End If

''' <summary>
''' BO is the concrete subclass itself, so the base can call generic helpers such as
''' FetchDisplayCustomization(Of BO) and ExpressionSupport against the real type.
''' </summary>
<Serializable()> _
Public Class BusinessObjectNoDto(Of BO As BusinessObjectNoDto(Of BO))
  Inherits BusinessBase(Of BO)
  Implements ISecurable
  Implements IDisplayCustomization

#Region " Constructor "
#End Region


#Region " CUSTOM COMMENTS </COMMENT> "
#End Region

#Region " Properties "

  ''' <summary>
  ''' For a type with the full name WelbeNex.OrderBO, the key is "Display-WelbeNex.OrderBO".
  ''' Overriding this changes which customization FetchDisplayBinding loads.
  ''' </summary>
  Protected Overridable Function GetDisplayKey() As String
    Return "Display-" & Me.GetType().FullName
  End Function

  ''' <summary>
  ''' The interface method is private and delegates, so a subclass changes what is fetched by
  ''' overriding GetDisplayKey rather than this method.
  ''' </summary>
  Private Function FetchDisplayBinding() As System.Collections.Generic.List(Of WelbeNex.BO.Customization.IDisplayFieldBindingInfo) Implements IDisplayCustomization.FetchDisplayBinding
    Return DisplayKey.FetchDisplayCustomization(Of BO)(GetDisplayKey())
  End Function

  ''' <summary>
  ''' Renamed to avoid clashing with the overridable GetDisplayKey; interface callers get the same
  ''' key that FetchDisplayBinding uses.
  ''' </summary>
  Private Function GetDisplayKey1() As String Implements IDisplayCustomization.GetDisplayKey
    Return GetDisplayKey()
  End Function

  ''' <summary>
  ''' The empty default makes the permission checks in BusinessObjectCustomData return True without
  ''' loading the user session; a subclass returns a name to enforce Read, Create, Update and Delete
  ''' permissions.
  ''' </summary>
  Public Overridable ReadOnly Property ActionClassName As String _
      Implements ISecurable.ActionClassName
    Get
      Return String.Empty
    End Get
  End Property

#End Region

#Region " Rules Helper "
#End Region

#Region " Languages "
#End Region

#Region " Data Access "

  ''' <summary>
  ''' CreateObject loads the businessobject's basic data from the database.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Overrides Sub CreateObject(search As ISearchCriteria)
    ' Do nothing
  End Sub

#Region " Fill "

#End Region

#Region " Insert "
#End Region

#Region " Update "
#End Region

#Region " Fetch "
#End Region

#Region " Delete "
#End Region

#End Region

#Region " ProcessStep "
#End Region

#Region " Cairs Extensions "

  ''' <summary>
  ''' Register a property for the field with a translation-table
  ''' </summary>
  ''' <typeparam name="DataType">Datatype of the field</typeparam>
  ''' <typeparam name="LookupBO">Businessobject with the dependency, return TranslationValueBO</typeparam>
  ''' <param name="boExpression"></param>
  ''' <param name="keyProperty">specifies the Property for the Tablekey; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <param name="displayProperty">specifies the Property for the Tablevalue; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function RegisterProperty(Of DataType, LookupBO As {BusinessBase(Of LookupBO), IKeyValue}, LookupBL As IBusinessList(Of LookupBO))(boExpression As Expression(Of Func(Of BO, Object)),
                                                     keyProperty As Expression(Of Func(Of LookupBO, Guid)),
                                                     displayProperty As Expression(Of Func(Of LookupBO, Object))) _
    As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)
    ' The Nothing criteria and the cast to String() pick the string-dependency overload and pass
    ' the array itself as Nothing, rather than an array holding one Nothing element.
    Return RegisterProperty(Of DataType, LookupBO, LookupBL)(boExpression, keyProperty, displayProperty, Nothing, CType(Nothing, String()))
  End Function

  ''' <summary>
  ''' Register a property for the field with a translation-table
  ''' </summary>
  ''' <typeparam name="DataType">Datatype of the field</typeparam>
  ''' <typeparam name="LookupBO">Businessobject with the dependency, return TranslationValueBO</typeparam>
  ''' <param name="boExpression"></param>
  ''' <param name="keyProperty">specifies the Property for the Tablekey; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <param name="displayProperty">specifies the Property for the Tablevalue; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function RegisterProperty(Of DataType, LookupBO As {BusinessBase(Of LookupBO), IKeyValue}, LookupBL As IBusinessList(Of LookupBO))(boExpression As Expression(Of Func(Of BO, Object)),
                                                   keyProperty As Expression(Of Func(Of LookupBO, Guid)),
                                                   displayProperty As Expression(Of Func(Of LookupBO, Object)),
                                                   getSearchCriteria As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL).GetSearchCriteriaForList,
                                                   ParamArray dependencies() As Expression(Of Func(Of BO, Object))) As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)
    ' Dependencies are stored by BO property name, so each lambda is reduced to its member name;
    ' for example, Function(bo) bo.CustomerId becomes "CustomerId".
    Dim dependenciesStr As String() = Nothing
    ' The array is Nothing only when Nothing is passed explicitly; a call with no dependency
    ' arguments gets an empty array and forwards an empty String().
    If dependencies IsNot Nothing Then
      Dim tmpDependencies As New List(Of String)
      For Each dep As Expression(Of Func(Of BO, Object)) In dependencies
        Dim prop As PropertyInfo = ExpressionSupport.GetProperty(Of BO, Object)(CType(dep, Expression(Of Func(Of BO, Object))))
        tmpDependencies.Add(prop.Name)
      Next
      dependenciesStr = tmpDependencies.ToArray()
    End If

    ' The result is typed String(), so this call binds to the string overload and does not call
    ' this method again.
    Return RegisterProperty(Of DataType, LookupBO, LookupBL)(boExpression, keyProperty, displayProperty, getSearchCriteria, dependenciesStr)
  End Function

  ''' <summary>
  ''' Unlike the DTO-based overloads in BusinessObjectCustomData, there is no DTO expression here,
  ''' and the key property must return a Guid.
  ''' </summary>
  Protected Function RegisterProperty(Of DataType, LookupBO As {BusinessBase(Of LookupBO), IKeyValue}, LookupBL As IBusinessList(Of LookupBO))(boExpression As Expression(Of Func(Of BO, Object)),
                                                   keyProperty As Expression(Of Func(Of LookupBO, Guid)),
                                                   displayProperty As Expression(Of Func(Of LookupBO, Object)),
                                                   getSearchCriteria As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL).GetSearchCriteriaForList,
                                                   ParamArray dependencies() As String) As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)

    Dim boProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(boExpression)
    Dim keyProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(keyProperty)
    Dim displayProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(displayProperty)
    ' String.Empty sits in the DTO-name position because this class has no DTO, so the value is
    ' reached only through the lookup key and display properties.
    Dim pd As New TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)(boProp.Name,
                                                                            String.Empty,
                                                                            displayProp.Name,
                                                                            keyProp.Name,
                                                                            getSearchCriteria,
                                                                            dependencies)

    ' The detail is keyed by the BO property name; BusinessObjectCustomData later looks details up
    ' by this name, for example to find matching translated values among sibling items.
    Me.Properties.Add(boProp.Name, pd)

    Return pd
  End Function
#End Region

End Class
#End If
