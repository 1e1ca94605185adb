''' <summary>
''' Values are explicit numbers, and changing them changes the meaning of any stored integer. None
''' is 2, so an unset value is NEWID (0).
''' </summary>
Public Enum DbFieldDefault
    NEWID = 0
    TimeStamp = 1
    None = 2
    NumberZero = 3
    NumberOne = 4
    NumberOneHundred = 5
    Default2000 = 6
    Default1400 = 7
    Default5000 = 8
    BilledAssignmentItemTypeNumber = 9
    ' The same defaults under the names that DBField and the schema classes use.
    Guid = NEWID
    Date_Now = TimeStamp
    OmitFieldDefault = None
    boolean_False = NumberZero
    int_1 = NumberOne
    int_100 = NumberOneHundred
    int_2000 = Default2000
    int_1400 = Default1400
    int_5000 = Default5000
    int_12 = BilledAssignmentItemTypeNumber
End Enum

''' <summary>
''' Describes one database column: name, type, length, nullability, formula and default.
''' </summary>
Public Interface IDbField

    Property PermName() As String

    ReadOnly Property PermName(ByVal includeTableName As Boolean) As String

    Property DataType() As Type

    ReadOnly Property MaxLength() As Integer

    Property IsRequired() As Boolean

    ReadOnly Property IsCaseSensitive() As Boolean

    Property NameInView() As String

    Property TableName() As String

    ''' <summary>
    ''' When we create the table the formula(if any) for this field will be placed inside parentheses
    ''' to remain SQL Standard.
    ''' Ex. varchar(255) AS (Concat(LastName, ', ', FirstName))
    ''' </summary>
    Property Formula() As String

    ''' <summary>
    ''' If the Formula value for this field is persisted in the database this is True,
    ''' If FormulaIsPersisted Then
    '''      -- When creating the table the column definition will have ' PERSISTED' appended to end of string
    '''      -- When adding a column we will need to add this modifier to the end of command text
    '''      -- When modifying a column we will need to drop the column and add it back to acheive this
    ''' End If
    ''' </summary>
    Property FormulaIsPersisted() As Boolean

    ''' <summary>
    ''' An implementation that never sets a default reports NEWID, because NEWID is 0.
    ''' </summary>
    ReadOnly Property FieldDefaultValue As DbFieldDefault

    ReadOnly Property PermNameWithElement(ByVal ElementNumber As Integer) As String

    Property ReplacementTextForNullValue() As String

    Property IncludeTableNameWhenBuildingTextForDbView() As Boolean

End Interface
