Namespace Root.DAOCore.DAODataCommand
''' <summary>
''' This interface inherits ICloneable and also declares a typed Clone. Under the CoreBase contract,
''' that Clone must reset IsParameter.
''' </summary>
Public Interface ISelectField
    Inherits ICloneable

    Property FieldExpression As String
    Property GroupByExpression As String
    Property NameAs As String
    Property SkipNameAs As Boolean
    ''' <summary>
    ''' Round applies only when AggregateType is not none.
    ''' </summary>
    Property AggregateType As Unique.Utilities.SQLAggregateFunction

    ''' <summary>
    ''' ISelectField Clone. 
    ''' CoreBase Implementation Requirement: Its implementation within CoreBase must ensure that 
    ''' ISelectField's IsParameter arguments are reset. 
    ''' Subsequent Implementations will be regarded as legacy.
    ''' </summary>
    Function Clone() As ISelectField

    ''' <summary>
    ''' Creates a select field for use in an outer query
    ''' </summary>
    Function CreateFromNameAsForOuterQuery() As ISelectField
    ''' <summary>
    ''' Creates a select field for use in an outer query when an innerQueryTableName qualifies the field reference in the outer query
    ''' </summary>
    Function CreateFromNameAsForOuterQuery(ByVal innerQueryTableName As String) As ISelectField

    ''' <summary>
    ''' When IsParameter is set, the Parameter properties describe that parameter. ParameterPosition
    ''' is nullable and may be Nothing.
    ''' </summary>
    Property IsParameter As Boolean
    Property ParameterName As String
    Property ParameterDefaultValue As Object
    Property ParameterDataType As DbType
    Property ParameterPosition As Integer?

    ''' <summary>
    ''' If Aggregate Function is not none, will round the return of this aggregate
    ''' </summary>
    Property Round As Boolean

    ''' <summary>
    ''' This returns the field expression, with any aggregate applied, for use in SQL text.
    ''' </summary>
    Function ResolveFieldAndAggregate() As String

End Interface
End Namespace
