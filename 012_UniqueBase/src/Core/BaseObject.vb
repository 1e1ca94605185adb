' Abstract base for business objects that keeps, per instance, a registry of property details
' keyed by name, a list of business rules and a set of change handlers. Derived classes register
' each property once, and then route writes through SetProperty. SetProperty skips unchanged
' comparable values, stores the value, makes IAncestor children point back to this object, runs
' the matching rules and then raises PropertyChanged. LoadProperty stores a value without rules or
' notification. Validation state is read back through IDataErrorInfo and Valid, which ask every
' registered detail.
Imports System.ComponentModel
Imports Unique.Utilities
Imports Unique.Base.Validation
Imports System.ComponentModel.DataAnnotations
Imports Unique.Base.Gateway
Imports Unique.Utilities.Search

Namespace Core
    ''' <summary>Serializable object that contains object-logic.</summary>
    <Serializable()> <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    Partial Public MustInherit Class BaseObject
        Implements IAncestor, IBase, IPropertyContainer, ISecurity, INotifyPropertyChanged, IDataErrorInfo

        Public Shared Function Fetch(Of BO As {BaseObject, IBusinessBase, IFetchable})(search As ISearchCriteria) As BO
            Return Gateway.Gateway.Fetch(Of BO)(search)
        End Function

        ''' <summary>
        ''' Passing True to Activator.CreateInstance lets a non-public parameterless constructor be
        ''' used; a type without any parameterless constructor makes the call throw.
        ''' </summary>
        Public Shared Function Template(Of BO As {BaseObject, IBusinessBase})() As BO
            Return DirectCast(Activator.CreateInstance(GetType(BO), True), BO)
        End Function

        Public Sub New()
        End Sub

#Region " Meta Data "

        ''' <summary>
        ''' A rule made with only a delegate has a Nothing ParentField, so it can fire only through
        ''' its dependant fields.
        ''' </summary>
        <Serializable()> _
        Private Class BusinessRuleContainer
            Public Sub New(ByVal rule As PerformBusinessRule)
                _rule = rule
            End Sub
            Public Sub New(ByVal parentField As String, ByVal rule As PerformBusinessRule)
                _parentField = parentField
                _rule = rule
            End Sub
            Public ReadOnly Property ParentField() As String
                Get
                    Return _parentField
                End Get
            End Property
            Public ReadOnly Property DependantFields() As Dictionary(Of String, Direction)
                Get
                    Return _dependantFields
                End Get
            End Property
            Public ReadOnly Property Rule() As PerformBusinessRule
                Get
                    Return _rule
                End Get
            End Property
            ''' <summary>
            ''' Dependant fields use the default string comparer, and Add throws if the same field
            ''' is added twice to one rule.
            ''' </summary>
            Private _dependantFields As New Dictionary(Of String, Direction)
            Private _rule As PerformBusinessRule
            Private _parentField As String
        End Class

        ''' <summary>
        ''' Returns the registry field itself rather than a copy, so changes made through it affect
        ''' this object.
        ''' </summary>
        <ScaffoldColumn(False)> Protected Friend ReadOnly Property Properties As IDictionary(Of String, IPropertyDetail)
            Get
                Return _properties
            End Get
        End Property

        ''' <summary>
        ''' Builds a new dictionary on every call, casting each detail to IPropertyMapper. A detail
        ''' that doesn't implement it makes the cast throw, and the copy uses ToDictionary's default
        ''' key comparer rather than the registry's.
        ''' </summary>
        Private ReadOnly Property IPropertyContainer_Properties As IDictionary(Of String, IPropertyMapper) Implements IPropertyContainer.Properties
            Get
                Return _properties.ToDictionary(Function(d) d.Key, Function(d) CType(d.Value, IPropertyMapper))
            End Get
        End Property

        ''' <summary>
        ''' The dictionary indexer throws KeyNotFoundException for a name that was never registered.
        ''' </summary>
        Private Function GetDtoName(boName As String) As String Implements IBase.GetDtoName
            Return Properties(boName).TransferName
        End Function

        Public Function GetDtoColumnName(boName As String) As String Implements IBase.GetDtoColumnName
            Return Properties(boName).ColumnName
        End Function

        Default Public ReadOnly Property Item(ByVal columnName As String) As String _
            Implements IDataErrorInfo.Item
            Get
                ' Unknown names give an empty string instead of throwing, as data-binding callers
                ' may ask about any column.
                If _properties.ContainsKey(columnName) Then
                    Return _properties.Item(columnName).Error
                Else
                    Return String.Empty
                End If
            End Get
        End Property

        Public ReadOnly Property [Error]() As String Implements IDataErrorInfo.Error
            Get
                Dim sb As New System.Text.StringBuilder
                For Each kvp In _properties
                    ' Each registered detail must be a BasePropertyDetail, or the cast throws. A
                    ' line is added only for a property that has an error, so an error-free
                    ' object gives an empty string.
                    Dim propError As String = CType(kvp.Value, BasePropertyDetail).Error
                    If Not String.IsNullOrEmpty(propError) Then sb.Append(propError).Append(vbNewLine)
                Next
                ' Each error is followed by a newline, so errors "a" and "b" give "a", newline,
                ' "b", newline, with a trailing break.
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' The Add call throws ArgumentException when the name is already registered, so each
        ''' property can be registered only once per instance.
        ''' </summary>
        <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Protected Function RegisterProperty(Of DataType, BO As BusinessBase(Of BO), BL As IBusinessList(Of BO))(propName As String, transferName As String, displayMember As String, valueMember As String) As ITranslatedPropertyDetail
            Dim propInfo As New TranslatedPropertyDetail(Of DataType, BO, BL)(propName, transferName, displayMember, valueMember)
            _properties.Add(propName, propInfo)
            Return propInfo
        End Function

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Protected Function RegisterProperty(Of DataType)(ByVal propName As String) As PropertyDetail(Of DataType)
            ' A property registered this way starts with an empty transfer name.
            Dim propInfo As New PropertyDetail(Of DataType)(propName, String.Empty)
            _properties.Add(propName, propInfo)
            Return propInfo
        End Function

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Protected Function RegisterProperty(Of DataType)(ByVal propName As String, transferName As String) As PropertyDetail(Of DataType)
            Dim propInfo As PropertyDetail(Of DataType) = RegisterProperty(Of DataType)(propName)
            propInfo.TransferName = transferName
            Return propInfo
        End Function

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Protected Function RegisterProperty(Of DataType)(ByVal propName As String, transferName As String, defaultValue As DataType) As PropertyDetail(Of DataType)
            Dim propInfo As PropertyDetail(Of DataType) = RegisterProperty(Of DataType)(propName, transferName)
            ' The default goes straight to the detail's LoadProperty, so no business rules run and
            ' no PropertyChanged is raised for it.
            propInfo.LoadProperty(defaultValue)
            Return propInfo
        End Function

        Protected Sub SetProperty(Of DataType)(prop As PropertyDetail(Of DataType), value As DataType)
            ' The early exit applies only when DataType implements IComparable(Of DataType) and
            ' the current value isn't Nothing. Setting an Integer that holds 5 to 5 returns here,
            ' with no rules and no event. Types without that interface always take the full path.
            If GetType(IComparable(Of DataType)).IsAssignableFrom(GetType(DataType)) AndAlso prop.ReadProperty IsNot Nothing AndAlso CType(CType(prop.ReadProperty, Object), IComparable(Of DataType)).CompareTo(value) = 0 Then Exit Sub
            prop.SetProperty(value)
            ' The parent link is set after storing, so the child sees this object as its parent
            ' before any rule runs.
            If GetType(IAncestor).IsAssignableFrom(GetType(DataType)) AndAlso value IsNot Nothing Then CType(CType(value, Object), IAncestor).Parent = Me
            ' Rules run before the event, so handlers see any values the rules changed. The sender
            ' of the event is the property detail, not this object.
            FireBusinessRules(prop)
            OnPropertyChanged(prop, New PropertyChangedEventArgs(prop.PropertyName))
        End Sub

        Protected Sub SetProperty(Of DataType)(prop As TranslatedPropertyDetail(Of DataType), value As IKeyValue)
            ' The key is converted with CInt, so a key that can't be converted to Integer throws
            ' before anything is stored.
            prop.SetProperty(CInt(value.Key))
            FireBusinessRules(prop)
            OnPropertyChanged(prop, New PropertyChangedEventArgs(prop.PropertyName))
        End Sub

        Protected Sub SetProperty(Of DataType, BO As {IBusinessBase}, BL As IBusinessList(Of BO))( _
            prop As TranslatedPropertyDetail(Of DataType, BO, BL), _
            value As IKeyValue)
            ' A Nothing value is ignored silently: nothing is stored, no rules run and no event is
            ' raised.
            If value Is Nothing Then Exit Sub
            prop.Load(value.Value, value.Key)
            FireBusinessRules(prop)
            OnPropertyChanged(prop, New PropertyChangedEventArgs(prop.PropertyName))
        End Sub

        Protected Sub LoadProperty(Of DataType)(prop As PropertyDetail(Of DataType), value As DataType)
            ' Uses the same equality shortcut as SetProperty, but sets the parent before storing
            ' and neither runs rules nor notifies. This makes it the path for populating values
            ' without side effects.
            If GetType(IComparable(Of DataType)).IsAssignableFrom(GetType(DataType)) AndAlso prop.ReadProperty IsNot Nothing AndAlso CType(CType(prop.ReadProperty, Object), IComparable(Of DataType)).CompareTo(CType(CType(value, Object), DataType)) = 0 Then Exit Sub
            If GetType(IAncestor).IsAssignableFrom(GetType(DataType)) AndAlso value IsNot Nothing Then CType(CType(value, Object), IAncestor).Parent = Me
            prop.LoadProperty(value)
        End Sub

        Protected Function GetProperty(Of DataType)(prop As PropertyDetail(Of DataType)) As DataType
            Return prop.GetProperty
        End Function

        Protected Function GetProperty(Of DataType)(prop As TranslatedPropertyDetail(Of DataType)) As TranslatedPropertyDetail(Of DataType)
            Return prop
        End Function

        Protected Function GetTranslatedProperty(Of DataType, BO As {IBusinessBase}, BL As IBusinessList(Of BO))( _
            prop As TranslatedPropertyDetail(Of DataType, BO, BL)) As TranslatedPropertyDetail(Of DataType, BO, BL)
            Return prop
        End Function

        Protected Function ReadProperty(Of DataType)(prop As PropertyDetail(Of DataType)) As DataType
            Return prop.ReadProperty
        End Function

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), ScaffoldColumn(False)>
        Public ReadOnly Property Valid() As Boolean
            Get
                ' An object with no registered properties counts as valid.
                Return _properties.Where(Function(kvp) Not kvp.Value.Valid).Count() = 0
            End Get
        End Property

        Protected Overridable Sub AddValidation() Implements IBase.AddValidation
        End Sub

        Protected Sub AddValidationRule(Of DataType)(prop As PropertyDetail(Of DataType), validator As Validator(Of DataType))
            ' Assigning replaces any earlier validator, so each property holds one validator at a
            ' time.
            prop.Validator = validator
        End Sub

        Protected Overridable Sub AddSecurity() Implements IBase.AddSecurity
        End Sub

        ''' <summary>
        ''' The four permission checks all return True unless a derived class overrides them.
        ''' </summary>
        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Overridable Function CanDelete() As Boolean Implements ISecurity.CanDelete
            Return True
        End Function

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Overridable Function CanInsert() As Boolean Implements ISecurity.CanInsert
            Return True
        End Function

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Overridable Function CanRead() As Boolean Implements ISecurity.CanRead
            Return True
        End Function

        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Overridable Function CanUpdate() As Boolean Implements ISecurity.CanUpdate
            Return True
        End Function

#End Region

#Region " Business Rules "

        Private Sub FireBusinessRules(prop As IPropertyDetail)
            ' AndAlso binds tighter than OrElse. A rule fires here when its parent is the changed
            ' property and it either has no dependants or has one marked Both or ParentToChild.
            ' Example: a rule on "Price" whose only dependant is "Qty" as ChildToParent does not
            ' fire when Price changes.
            For Each rule In _businessRules.Where(Function(r) r.ParentField = prop.PropertyName AndAlso
                                               r.DependantFields.Count = 0 OrElse
                                               r.ParentField = prop.PropertyName AndAlso
                                               r.DependantFields.Where(Function(d) d.Value = Direction.Both OrElse
                                                                           d.Value = Direction.ParentToChild).Count > 0)
                ' The rule receives the property that changed, which need not be the rule's
                ' parent.
                rule.Rule.Invoke(prop)
            Next
            ' Fires rules that list the changed property as a dependant marked Both or
            ' ChildToParent. In the example above, changing Qty fires the Price rule. A rule whose
            ' parent also appears among its own dependants can fire twice for one change.
            For Each rule In _businessRules.Where(Function(r) r.DependantFields.Where(Function(d) d.Key = prop.PropertyName AndAlso
                d.Value = Direction.Both OrElse d.Key = prop.PropertyName AndAlso
                d.Value = Direction.ChildToParent).Count > 0)
                rule.Rule.Invoke(prop)
            Next
        End Sub

        Protected Overridable Sub AddBusinessRules()
        End Sub

        Protected Sub AddBusinessRule(prop As IPropertyDetail, func As PerformBusinessRule)
            Dim rule As New BusinessRuleContainer(prop.PropertyName, func)
            _businessRules.Add(rule)
        End Sub

        Protected Sub AddBusinessRule(parentProperty As IPropertyDetail, childProperty As IPropertyDetail, ByVal dir As Direction)
            ' A rule for the parent must be registered first with the two-argument overload,
            ' otherwise this throws InvalidOperationException.
            If _businessRules.Where(Function(r) r.ParentField = parentProperty.PropertyName).Count = 0 Then
                Throw New InvalidOperationException(String.Format("A rule does not exist for the property {0}", parentProperty.PropertyName))
            Else
                ' The child is added to every rule on that parent. Adding the same child again
                ' throws from Dictionary.Add.
                For Each rule In _businessRules.Where(Function(r) r.ParentField = parentProperty.PropertyName)
                    rule.DependantFields.Add(childProperty.PropertyName, dir)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Parentless rule: every listed property is marked Both, so a change to any of them fires
        ''' it through the second loop only.
        ''' </summary>
        Protected Sub AddBusinessRule(func As PerformBusinessRule, ParamArray props() As IPropertyDetail)
            Dim rule As New BusinessRuleContainer(func)
            For Each prop In props
                rule.DependantFields.Add(prop.PropertyName, Direction.Both)
            Next
            _businessRules.Add(rule)
        End Sub

        ''' <summary>
        ''' Overrides should call the base method, or subscribers won't be notified.
        ''' </summary>
        Protected Overridable Sub OnPropertyChanged(sender As BasePropertyDetail, e As System.ComponentModel.PropertyChangedEventArgs)
            RaiseEvent PropertyChanged(sender, e)
        End Sub

#End Region

#Region " INotifyPropertyChanged "

        ''' <summary>
        ''' Handlers are combined. AddHandler adds to the held handlers, and RemoveHandler
        ''' removes only the given handler.
        ''' </summary>
        Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
            AddHandler(value As PropertyChangedEventHandler)
                ' Delegate.Combine treats a Nothing list as empty, so the first handler simply
                ' becomes the list.
                _propChanged = DirectCast([Delegate].Combine(_propChanged, value), PropertyChangedEventHandler)
            End AddHandler
            RemoveHandler(value As PropertyChangedEventHandler)
                _propChanged = DirectCast([Delegate].Remove(_propChanged, value), PropertyChangedEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As PropertyChangedEventArgs)
                ' Raising with no subscribers does nothing.
                If _propChanged IsNot Nothing Then _propChanged.Invoke(sender, e)
            End RaiseEvent
        End Event

#End Region

#Region " IAncestor "

        ''' <summary>
        ''' Set by a containing object's SetProperty or LoadProperty when this object is assigned as
        ''' one of its values.
        ''' </summary>
        Public Property Parent As IAncestor Implements IAncestor.Parent

#End Region

        ''' <summary>
        ''' Keys are compared by the ColInsensitiveComp comparer, so both lookups and duplicate
        ''' checks follow its equality.
        ''' </summary>
        Private ReadOnly _properties As New Dictionary(Of String, IPropertyDetail)(New Utilities.ColInsensitiveComp(Of String))
        Private ReadOnly _businessRules As New List(Of BusinessRuleContainer)
        ''' <summary>
        ''' Excluded from serialization so subscriber references aren't carried along, which means a
        ''' deserialized copy starts with no handlers.
        ''' </summary>
        <NonSerialized()> Private _propChanged As PropertyChangedEventHandler
    End Class
End Namespace
