Imports Unique.Base
Imports Unique.Base.Core
Imports Unique.Base.Rules
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.DTO.Attributes
Imports Unique.CoreBase.Root.Reflection
Imports Unique.Utilities
Imports Unique.Utilities.DTO.Reflection
Imports WelbeNex.Security
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Linq.Expressions
Imports System.Reflection
Imports System.Runtime.CompilerServices

''' <summary>
''' Base for business objects filled from and written back to a DTO of type DtObject. BO is the
''' concrete subclass itself. DtObject needs a parameterless constructor because GetClientDto
''' creates a fresh instance. ActionClassName comes from BusinessObjectNoDto and is empty unless
''' overridden, which lets the Can* checks below allow everything.
''' </summary>
<Serializable()> _
Public MustInherit Class BusinessObjectCustomData(Of BO As BusinessObjectCustomData(Of BO, DtObject), DtObject As {IDTOBase, New})
  Inherits BusinessObjectNoDto(Of BO)
  Implements IBusinessObject
#Region " Table and Database "

#End Region

#Region " Properties "
  ''' <summary>
  ''' Maps a BO property picked by lambda to its DTO field name. For example, Function(bo) bo.Name
  ''' gives the property name "Name", and GetDtoName turns that into the DTO field that the
  ''' ColumnInfo is built on.
  ''' </summary>
  Public Function GetColumnInfo(boExpression As Expression(Of Func(Of BO, Object))) As ColumnInfo
    Dim prop As PropertyInfo = ExpressionSupport.GetProperty(Of BO, Object)(boExpression)
    Dim propertyName As String = prop.Name
    Dim dtoFieldName As String = CType(Me, IBase).GetDtoName(propertyName)
    Dim ci As New ColumnInfo(dtoFieldName, Me.DtoType)
    Return ci
  End Function
#End Region

#Region " Data Access "

  ''' <summary>
  ''' Always the declared generic DTO type, not the runtime type of whatever was passed to Load.
  ''' </summary>
  Public ReadOnly Property DtoType As Type Implements IBusinessObject.DtoType
    Get
      Return GetType(DtObject)
    End Get
  End Property

  ''' <summary>
  ''' Shared path for the two DTO-backed overloads. The column name comes from a ColumnAttribute
  ''' on the DTO property and stays empty when the attribute is missing.
  ''' </summary>
  Private Function RegisterLambdaProperty(Of DataType)(boExpression As LambdaExpression, dtoExpression As LambdaExpression) As PropertyDetail(Of DataType)
    Dim boProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(boExpression)
    Dim dtoProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(dtoExpression)
    Dim helper As New AttributeHelper(Of ColumnAttribute)()
    Dim colattribute As ColumnAttribute = helper.GetNullAttributeForOptionInfer()
    Dim columnname As String = String.Empty
    If helper.TryGetAttributeFromProperty(dtoProp, colattribute) Then
      columnname = colattribute.ColumnName
    End If
    Dim pd As New PropertyDetail(Of DataType)(boProp.Name, dtoProp.Name, columnname)

    ' Entries are keyed by the BO property name; Load and GetClientDto walk exactly these
    ' entries.
    Me.Properties.Add(boProp.Name, pd)
    Return pd
  End Function

  ''' <summary>
  ''' Register a property for the field from the dto. The Name of the passed dto property, lambda_expression has to be the same as the field-name in the dto.
  ''' </summary>
  ''' <typeparam name="DataType"></typeparam>
  ''' <param name="boExpression"></param>
  ''' <param name="dtoExpression"></param>
  ''' <returns></returns>
  ''' <remarks>The DTO name will garanteed be retrieved like the property name of the dto (boExpression := Function(bo) bo.Value, dtoExpression := Function(dto) dto.Value)</remarks>
  <SuppressMessage("Microsoft.Globalization", "CA1307:SpecifyStringComparison", MessageId:="System.String.IndexOf(System.String)")>
  Protected Function RegisterProperty(Of DataType)(boExpression As Expression(Of Func(Of BO, PropertyDetail(Of DataType))),
                                                   dtoExpression As Expression(Of Func(Of DtObject, DataType))) As PropertyDetail(Of DataType)
    ' Overload for BO members typed PropertyDetail(Of DataType); it registers the same way as
    ' the plain-value overload below.
    Return RegisterLambdaProperty(Of DataType)(boExpression, dtoExpression)
  End Function

  ''' <summary>
  ''' Register a property for the field from the dto. The Name of the passed dto property, lambda_expression has to be the same as the field-name in the dto.
  ''' </summary>
  ''' <typeparam name="DataType"></typeparam>
  ''' <param name="boExpression"></param>
  ''' <param name="dtoExpression"></param>
  ''' <returns></returns>
  ''' <remarks>The DTO name will garanteed be retrieved like the property name of the dto (boExpression := Function(bo) bo.Value, dtoExpression := Function(dto) dto.Value)</remarks>
  <SuppressMessage("Microsoft.Globalization", "CA1307:SpecifyStringComparison", MessageId:="System.String.IndexOf(System.String)")> _
  Protected Function RegisterProperty(Of DataType)(boExpression As Expression(Of Func(Of BO, DataType)),
                                                   dtoExpression As Expression(Of Func(Of DtObject, DataType))) As PropertyDetail(Of DataType)
    Return RegisterLambdaProperty(Of DataType)(boExpression, dtoExpression)
  End Function

  ''' <summary>
  ''' Register a custom-load property for the field
  ''' </summary>
  ''' <typeparam name="DataType"></typeparam>
  ''' <param name="boExpression"></param>
  ''' <param name="customLoadExpression"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function RegisterProperty(Of DataType)(boExpression As Expression(Of Func(Of BO, DataType)),
                                                   customLoadExpression As Expression(Of Func(Of DataType))) As PropertyDetail(Of DataType)

    ' Custom-load registration keeps no DTO name, so Load takes the TransferFunction branch for
    ' this property.
    Dim boProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(boExpression)

    Dim pd As New PropertyDetail(Of DataType)(boProp.Name, String.Empty)
    ' Only the method name is kept; the arguments written in the lambda are discarded. The body
    ' must be a method call, or this cast fails. Load later finds the method as a non-public
    ' instance method on the runtime type and calls it without arguments.
    pd.TransferFunction = CType(customLoadExpression.Body, MethodCallExpression).Method.Name

    Me.Properties.Add(boProp.Name, pd)

    Return pd
  End Function

  ''' <summary>
  ''' Register a property for the field with a translation-table
  ''' </summary>
  ''' <typeparam name="DataType">Datatype of the field</typeparam>
  ''' <typeparam name="LookupBO">Businessobject with the dependency, return TranslationValueBO</typeparam>
  ''' <param name="boExpression"></param>
  ''' <param name="dtoExpression">specifies a dtoProperty for the raw value, in most cases ends with id</param>
  ''' <param name="keyProperty">specifies the Property for the Tablekey; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <param name="displayProperty">specifies the Property for the Tablevalue; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function RegisterProperty(Of DataType, LookupBO As {BusinessBase(Of LookupBO), IKeyValue}, LookupBL As IBusinessList(Of LookupBO))(boExpression As Expression(Of Func(Of BO, Object)),
                                                   dtoExpression As Expression(Of Func(Of DtObject, Object)),
                                                   keyProperty As Expression(Of Func(Of LookupBO, Object)),
                                                   displayProperty As Expression(Of Func(Of LookupBO, Object))) _
    As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)
    ' Shortcut with no search criteria and no dependencies.
    Return RegisterProperty(Of DataType, LookupBO, LookupBL)(boExpression, dtoExpression, keyProperty, displayProperty, Nothing, CType(Nothing, String()))
  End Function

  ''' <summary>
  ''' Register a property for the field with a translation-table
  ''' </summary>
  ''' <typeparam name="DataType">Datatype of the field</typeparam>
  ''' <typeparam name="LookupBO">Businessobject with the dependency, return TranslationValueBO</typeparam>
  ''' <param name="boExpression"></param>
  ''' <param name="dtoExpression">specifies a dtoProperty for the raw value, in most cases ends with id</param>
  ''' <param name="keyProperty">specifies the Property for the Tablekey; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <param name="displayProperty">specifies the Property for the Tablevalue; e.G.:GetBO(KeyValue(Of DataType)(key, value))</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function RegisterProperty(Of DataType, LookupBO As {BusinessBase(Of LookupBO), IKeyValue}, LookupBL As IBusinessList(Of LookupBO))(boExpression As Expression(Of Func(Of BO, Object)),
                                                   dtoExpression As Expression(Of Func(Of DtObject, Object)),
                                                   keyProperty As Expression(Of Func(Of LookupBO, Object)),
                                                   displayProperty As Expression(Of Func(Of LookupBO, Object)),
                                                   getSearchCriteria As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL).GetSearchCriteriaForList,
                                                   ParamArray dependencies() As Expression(Of Func(Of BO, Object))) As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)

    ' Dependency lambdas are reduced to BO property names. If the array itself is Nothing,
    ' Nothing is passed on unchanged.
    Dim dependenciesStr As String() = Nothing
    If dependencies IsNot Nothing Then
      Dim tmpDependencies As New List(Of String)
      For Each dep As Expression(Of Func(Of BO, Object)) In dependencies
        Dim prop As PropertyInfo = ExpressionSupport.GetProperty(Of BO, Object)(CType(dep, Expression(Of Func(Of BO, Object))))
        tmpDependencies.Add(prop.Name)
      Next
      dependenciesStr = tmpDependencies.ToArray()
    End If

    ' Passing a String array resolves to the string-dependency overload below.
    Return RegisterProperty(Of DataType, LookupBO, LookupBL)(boExpression, dtoExpression, keyProperty, displayProperty, getSearchCriteria, dependenciesStr)
  End Function

  <SuppressMessage("Microsoft.Globalization", "CA1307:SpecifyStringComparison", MessageId:="System.String.IndexOf(System.String)")>
  Protected Function RegisterProperty(Of DataType, LookupBO As {BusinessBase(Of LookupBO), IKeyValue}, LookupBL As IBusinessList(Of LookupBO))(boExpression As Expression(Of Func(Of BO, Object)),
                                                   dtoExpression As Expression(Of Func(Of DtObject, Object)),
                                                   keyProperty As Expression(Of Func(Of LookupBO, Object)),
                                                   displayProperty As Expression(Of Func(Of LookupBO, Object)),
                                                   getSearchCriteria As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL).GetSearchCriteriaForList,
                                                   ParamArray dependencies() As String) As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)
    Dim boProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(boExpression)
    ' A Nothing DTO expression gives an empty transfer name, so Load does not fill this property
    ' from the DTO.
    Dim dtoName As String = ResolveDTOName(dtoExpression)
    Dim keyProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(keyProperty)
    Dim displayProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(displayProperty)
    ' The constructor takes the display name before the key name, the reverse of this method's
    ' parameter order.
    Dim pd As New TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)(boProp.Name, dtoName, displayProp.Name, keyProp.Name,
                                                                            getSearchCriteria, dependencies)

    Me.Properties.Add(boProp.Name, pd)

    Return pd
  End Function

  Private Function ResolveDTOName(dtoExpression As Expression(Of Func(Of DtObject, Object))) As String
    If dtoExpression Is Nothing Then Return String.Empty
    Dim dtoProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(dtoExpression)
    Return dtoProp.Name
  End Function

  ''' <summary>
  ''' Translated property for a BO member typed IKeyValue; unlike the overloads above, it has no
  ''' lookup list type.
  ''' </summary>
  Protected Function RegisterProperty(Of DataType)(boExpression As Expression(Of Func(Of BO, IKeyValue)),
                                                   dtoExpression As Expression(Of Func(Of DtObject, Object))) _
  As TranslatedPropertyDetail(Of DataType)

    Dim boProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(boExpression)
    Dim dtoProp As PropertyInfo = ExpressionSupport.GetMember(Of PropertyInfo)(dtoExpression)
    Dim pd As New TranslatedPropertyDetail(Of DataType)(boProp.Name, dtoProp.Name)

    Me.Properties.Add(boProp.Name, pd)

    Return pd
  End Function
#End Region

#Region " Business Methods "
  ''' <summary>
  ''' Determines wheter the CURRENT USER can READ this object.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' An user can get a BO with read-access if it is member of the Actionclass to which the BO is assigned. This Actionclass is
  ''' described by the Attribute-value of ActionClassNameAttribue and is relevant for FB11108.
  ''' </remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Overrides Function CanRead() As Boolean
    ' With no action class there is no permission check, so every user may read. The session is
    ' fetched on each call.
    If Not String.IsNullOrEmpty(ActionClassName) Then
      Dim currentSession As IUserSession = UserSession.LoadOrFetchFromCache()
      Return currentSession.HasPermission(ActionClassName, Permission.Read)
    Else
      Return True
    End If
  End Function

#End Region

#Region " Data Access - DTO "

#Region " Fill "

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Protected Property OriginalDto As DtObject

  ''' <summary>
  ''' Load the Properties of the BO from the Properties of the dto.
  ''' </summary>
  ''' <param name="dto"></param>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Overridable Sub Load(dto As IDTOBase) Implements IBusinessObject.Load
    ' A Nothing DTO leaves the object, OriginalDto and its rules untouched. A DTO of any type
    ' other than DtObject makes the cast throw.
    If dto Is Nothing Then Exit Sub
    OriginalDto = CType(dto, DtObject)

    ' Caches LoadProperty closed over each value type for this one Load call, so the reflection
    ' lookup is not repeated for properties of the same type.
    Dim mNewMethods As New Dictionary(Of Type, MethodInfo)

    For Each kvp As KeyValuePair(Of String, IPropertyDetail) In Me.Properties
      Dim bpd As BasePropertyDetail = CType(kvp.Value, BasePropertyDetail)
      Load_SingleProperty(dto, bpd, mNewMethods)
    Next

    ' Validation, security and business rules are added only after every property has been
    ' filled.
    Me.AddValidation()
    Me.AddSecurity()
    Me.AddBusinessRules()
  End Sub

  Private Sub Load_SingleProperty(dto As IDTOBase, bpd As BasePropertyDetail, methods As Dictionary(Of Type, MethodInfo))

    ' TransferFunction takes precedence over TransferName. When both are empty, the property is
    ' not loaded at all.
    If bpd.TransferFunction <> String.Empty Then ' Daten Custom-Load
      Load_SingleProperty_FromTransferFunction(dto, bpd)
    ElseIf bpd.TransferName <> String.Empty Then ' Daten aus dem BO_List-Layer
      Load_SingleProperty_FromTransferName(dto, bpd, methods)
    End If
  End Sub

  Private Sub Load_SingleProperty_FromTransferFunction(dto As IDTOBase, bpd As BasePropertyDetail)
    Dim datatype As Type = bpd.ValueType
    ' The DTO is not handed to the custom method. If no matching non-public method exists,
    ' GetMethod returns Nothing and the call fails.
    Dim mInfo As MethodInfo = Me.GetType().GetMethod(bpd.TransferFunction, BindingFlags.Instance Or BindingFlags.NonPublic)
    Dim objValue As Object = mInfo.Invoke(Me, BindingFlags.InvokeMethod, Nothing, Nothing, Nothing)

    mInfo = GetType(BaseObject).GetMethod("LoadProperty", BindingFlags.Instance Or BindingFlags.NonPublic)
    mInfo = mInfo.MakeGenericMethod(New Type() {bpd.ValueType})
    mInfo.Invoke(Me, New Object() {bpd, objValue})
  End Sub

  Private Sub Load_SingleProperty_FromTransferName(dto As IDTOBase, bpd As BasePropertyDetail, methods As Dictionary(Of Type, MethodInfo))
    ' The property is looked up on the declared DTO type by TransferName, so the registered name
    ' must match a DTO property exactly.
    Dim objValue As Object = GetType(DtObject).GetProperty(bpd.TransferName).GetValue(dto, Nothing)
    ' A Nothing DTO value is skipped, so the BO property keeps its previous value rather than
    ' being cleared.
    If CObj(objValue) Is Nothing Then
      Exit Sub
    End If

    Dim datatype As Type = bpd.ValueType
    Dim mInfo As MethodInfo
    If methods.ContainsKey(datatype) Then
      mInfo = methods(datatype)
    Else
      mInfo = GetType(BaseObject).GetMethod("LoadProperty", BindingFlags.Instance Or BindingFlags.NonPublic)
      mInfo = mInfo.MakeGenericMethod(New Type() {bpd.ValueType})
      methods.Add(datatype, mInfo)
    End If

    mInfo.Invoke(Me, New Object() {bpd, objValue})

    ' For translated properties in a BindingList of the same BO type, a sibling whose property
    ' holds an equal value (CompareTo = 0) lends its looked-up object, so each distinct key is
    ' translated only once per list. The first match wins. Values must implement IComparable, or
    ' the cast throws.
    If GetType(ITranslatedPropertyDetail).IsAssignableFrom(bpd.GetType()) Then
      If Me.Parent IsNot Nothing AndAlso GetType(BindingList(Of BO)).IsAssignableFrom(Me.Parent.GetType()) Then
        Dim boList As BindingList(Of BO) = DirectCast(Me.Parent, BindingList(Of BO))
        If boList.Any(Function(item) CObj(item) IsNot Me AndAlso item.Properties(bpd.PropertyName).ObjectValue IsNot Nothing AndAlso CType(item.Properties(bpd.PropertyName).ObjectValue, IComparable).CompareTo(CType(bpd, IPropertyDetail).ObjectValue) = 0) Then
          Dim tempParentProp As ITranslatedPropertyDetail = CType(CType(boList.Where(Function(item) CObj(item) IsNot Me AndAlso item.Properties(bpd.PropertyName).ObjectValue IsNot Nothing AndAlso CType(item.Properties(bpd.PropertyName).ObjectValue, IComparable).CompareTo(CType(bpd, IPropertyDetail).ObjectValue) = 0).First(), BaseObject).Properties(bpd.PropertyName), ITranslatedPropertyDetail)
          CType(bpd, ITranslatedPropertyDetail).SetBusinessObject(tempParentProp.GetBusinessObject())
        Else
          CType(bpd, ITranslatedPropertyDetail).Translate()
        End If
      Else
        CType(bpd, ITranslatedPropertyDetail).Translate()
      End If
    End If

  End Sub

  ''' <summary>
  ''' Empty hook. Override it to load child lists; the interface member below forwards here so
  ''' overrides take effect.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Protected Friend Overridable Sub LoadChildren()

  End Sub

  Private Sub IBusinessObject_LoadChildren() Implements IBusinessObject.LoadChildren
    LoadChildren()
  End Sub
#End Region

#Region " Before Insert "
  'Prepare the Object for an insert()
  Protected Overridable Sub BeforeInsertObject()
    ' set the GUID field to a new value.
    If Properties.ContainsKey("GUID") AndAlso GetProperty(Of Guid)(CType(Properties("GUID"), PropertyDetail(Of Guid))).IsEmpty() Then
      ' Applies only when a "GUID" entry exists and is still empty, so a key that is already set
      ' survives. The entry must be registered as PropertyDetail(Of Guid); a Guid? registration
      ' fails the cast.
      SetProperty(Of Guid)(CType(Properties("GUID"), PropertyDetail(Of Guid)), Guid.NewGuid())
    End If
  End Sub
#End Region

#Region " Insert "
  ''' <summary>
  ''' Determines wheter the CURRENT USER can CREATE this object.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' An user can insert a BO if it is member of the Actionclass to which the BO is assigned. This Actionclass is
  ''' described by the Attribute-value of ActionClassNameAttribue and is relevant for FB11108.
  ''' </remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Overrides Function CanInsert() As Boolean
    ' Same rule as CanRead, checked against the Create permission.
    If Not String.IsNullOrEmpty(Me.ActionClassName) Then
      Dim currentSession As IUserSession = UserSession.LoadOrFetchFromCache()
      Return currentSession.HasPermission(Me.ActionClassName, Permission.Create)
    Else
      Return True
    End If
  End Function
#End Region

#Region " Update "
  ''' <summary>
  ''' Determines wheter the CURRENT USER can UPDATE this object.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' An user can update a BO if it is member of the Actionclass to which the BO is assigned. This Actionclass is
  ''' described by the Attribute-value of ActionClassNameAttribue and is relevant for FB11108.
  ''' </remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Overrides Function CanUpdate() As Boolean
    If Not String.IsNullOrEmpty(Me.ActionClassName) Then
      Dim currentSession As IUserSession = UserSession.LoadOrFetchFromCache()
      Return currentSession.HasPermission(Me.ActionClassName, Permission.Update)
    Else
      Return True
    End If

  End Function

  ''' <summary>
  ''' Creates a dto filled with the current values of the Properties of the BO.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Overridable Function GetClientDto() As DtObject
    ' Builds a new DTO from the current property values. Child lists and BO-only properties
    ' without a matching DTO property are left at the DTO's defaults.
    Dim clientDto As DtObject = New DtObject()
    Dim methods As New Dictionary(Of Type, MethodInfo)

    For Each kvp As KeyValuePair(Of String, IPropertyDetail) In Me.Properties
      Dim bpd As BasePropertyDetail = CType(kvp.Value, BasePropertyDetail)
      Dim datatype As Type = bpd.ValueType
      If GetType(IBaseList).IsAssignableFrom(datatype) Then
        ' child lists are not part of the dto
      Else
        Dim dtoProp As PropertyInfo = GetType(DtObject).GetProperty(bpd.TransferName)
        If dtoProp Is Nothing Then
          Continue For
        End If

        Dim mInfo As MethodInfo
        If methods.ContainsKey(datatype) Then
          mInfo = methods(datatype)
        Else
          mInfo = GetType(BaseObject).GetMethod("ReadProperty", BindingFlags.Instance Or BindingFlags.NonPublic)
          mInfo = mInfo.MakeGenericMethod(New Type() {bpd.ValueType})
        End If

        Dim objValue As Object
        ' Non-string values are converted twice: first to the registered value type, then to the
        ' DTO property type. For example, a Guid? property holding Guid.Empty becomes DBNull and
        ' so reaches the DTO as Nothing. Strings are copied without conversion.
        If bpd.ValueType IsNot GetType(String) Then
          objValue = ConversionHelp.GetTFromObject(mInfo.Invoke(Me, New Object() {bpd}), datatype)
          If GuidHelper.IsItGuid(objValue) AndAlso GuidHelper.IsGuidValueEmpty(objValue) AndAlso bpd.ValueType Is GetType(Guid?) Then
            objValue = DBNull.Value
          Else
            objValue = ConversionHelp.GetTFromObject(objValue, dtoProp.PropertyType)
          End If
        Else
          objValue = mInfo.Invoke(Me, New Object() {bpd})
        End If

        ' A typed DTO property cannot hold DBNull, and SetValue would throw, so DBNull becomes
        ' Nothing here.
        If objValue Is DBNull.Value Then objValue = Nothing
        dtoProp.SetValue(clientDto, objValue, Nothing)
      End If
    Next

    Return clientDto
  End Function

#End Region

#Region " Fetch "

#End Region

#Region " Delete "
  ''' <summary>
  ''' Determines wheter the CURRENT USER can DELETE this object.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>
  ''' An user can delete a BO if it is member of the Actionclass to which the BO is assigned. This Actionclass is
  ''' described by the Attribute-value of ActionClassNameAttribue and is relevant for FB11108.
  ''' </remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Overrides Function CanDelete() As Boolean
    ' Same rule as CanRead, checked against the Delete permission.
    If Not String.IsNullOrEmpty(Me.ActionClassName) Then
      Dim currentSession As IUserSession = UserSession.LoadOrFetchFromCache()
      Return currentSession.HasPermission(Me.ActionClassName, Permission.Delete)
    Else
      Return True
    End If
  End Function

#End Region

#End Region

#Region " Cairs Extensions "

#End Region

End Class
