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
    ' Defaults whose value none of the members above gives.
    MinusOne = 10
    Two_Hundred = 11
    isNine = 12
    DefaultNegativeOne = MinusOne
    ' The names the schema classes and the data layer use, each under the member whose default it
    ' means: a new GUID, the current date, zero or False, one or True, a fixed number; every name
    ' that gives no value (empty, blank, null, required, set by the user or the program) is None.
    ' NEWID
    AlwaysAutoGenerate = NEWID
    AutoGUID = NEWID
    AUTOINCREMENT = NEWID
    AutoIncrementOnInsert = NEWID
    CreateGuid = NEWID
    CreateNewGUID = NEWID
    DBProvides = NEWID
    DefaultNewGUID = NEWID
    DefaultValueIsNewGUID = NEWID
    eAutoGenerate = NEWID
    GenerateNewGuid = NEWID
    Get_New_GUID = NEWID
    GetNewGuid = NEWID
    GuidDefault = NEWID
    InitGuid = NEWID
    InitializeToGuid = NEWID
    Is_Guid = NEWID
    IsGuid = NEWID
    MakeGuid = NEWID
    New_GUID_Pk = NEWID
    NewGuid = NEWID
    NewGuidItem = NEWID
    NewGuidValue = NEWID
    NewSequential = NEWID
    UniqueID = NEWID
    UniqueIdentifier = NEWID
    UniqueIdentify = NEWID
    ' TimeStamp
    CurrentDate = TimeStamp
    CurrentDateTime = TimeStamp
    DateDefault = TimeStamp
    DateNow = TimeStamp
    DefaultNow = TimeStamp
    GetDate = TimeStamp
    InitDate = TimeStamp
    InitializeDateTime = TimeStamp
    Now = TimeStamp
    Now_IfNotSpecified = TimeStamp
    NowDate = TimeStamp
    ServerDateTimeAsDateSQL = TimeStamp
    ' NumberZero
    [False] = NumberZero
    _DefaultValueToZero = NumberZero
    BITFALSE = NumberZero
    BooleanFalse = NumberZero
    Constant0 = NumberZero
    DBFalse = NumberZero
    DEFAULT_FALSE = NumberZero
    DefaultFalse = NumberZero
    DefaultForDataType = NumberZero
    DefaultIsFALSE = NumberZero
    DefaultNo = NumberZero
    DefaultOff = NumberZero
    DefaultZero = NumberZero
    EmptyFalse = NumberZero
    FalseDefault = NumberZero
    FalseVal = NumberZero
    FalseValue = NumberZero
    GetFalse = NumberZero
    I_False = NumberZero
    InitPrimitiveNum = NumberZero
    isZero = NumberZero
    MakeFalse = NumberZero
    MakeZero = NumberZero
    Numeric_zero = NumberZero
    SetFalse = NumberZero
    Zero = NumberZero
    Zero_IfNotSpecified = NumberZero
    ' The two AutoNumberSchema settings that AddRecord.AddSetting leaves out (no reset, no fiscal year).
    DefaultValueIsBYPASS = NumberZero
    ZeroDefault = NumberZero
    Zeroes = NumberZero
    ZeroIfEmpty = NumberZero
    Zeros = NumberZero
    ' NumberOne
    [True] = NumberOne
    DEFAULT_TRUE = NumberOne
    DefaultIsTRUE = NumberOne
    DefaultTrue = NumberOne
    DefaultYes = NumberOne
    MakeTrue = NumberOne
    One = NumberOne
    TrueBit = NumberOne
    ' NumberOneHundred
    OneHundred = NumberOneHundred
    ' Default1400
    MaxDeliveryTime = Default1400
    ' Default2000
    MaxReceiveTime = Default2000
    ' None
    [Auto] = None
    [Boolean] = None
    [Custom] = None
    [Date] = None
    [Default] = None
    [Integer] = None
    [Key] = None
    [Nothing] = None
    [off] = None
    [Set] = None
    [String] = None
    [SYSTEM] = None
    [Unique] = None
    _DefaultValueToEmptyValue = None
    _Sys = None
    AllowBlank = None
    AllowNull = None
    AllowsNewFromCollapsedAppendLookup = None
    AllTypes = None
    AppHardCoded = None
    Assign = None
    Assigned = None
    AutoCreate = None
    AutoNumber = None
    Blank = None
    BlankAsDefault = None
    BlankField = None
    Change = None
    Checked_unchecked = None
    Computer = None
    ContextDependant = None
    CreateNew = None
    CurrentGUID = None
    CurrentState_Or_Default = None
    CurrentValue = None
    CustomDefault = None
    Customized_Default = None
    DATA = None
    DatabaseDefault = None
    DataEntry = None
    DbDefault = None
    DbDefaultValue = None
    DBFIELD_DEFAULT_VALUE = None
    DBFIELD_REQUIRED = None
    DBNull = None
    DecimalDefault = None
    DefaultConstraint = None
    DefaultEmpty = None
    DefaultEmptyKey = None
    DefaultEmptyString = None
    DefaultEmptyZero = None
    DefaultField = None
    DefaultKnownValue = None
    DefaultNull = None
    DefaultValue = None
    DefaultWithSubFilters = None
    DefineValue = None
    DeveloperSpecified = None
    Disabled = None
    eAutoIncrement = None
    Empty = None
    Empty_Foreign_GUID = None
    EmptyGuid = None
    EmptyString = None
    EmptyStringWhenReading = None
    Enabled = None
    EnclosedNull = None
    eNothing = None
    EntryOnly = None
    Excluded = None
    Field_Has_No_Default_Value = None
    FirstEntry = None
    Force = None
    Forced = None
    FromForeignKeyOrCreateNew = None
    FromParent = None
    GeneralDefault = None
    GuidEmpty = None
    GUIDField = None
    HasDefault = None
    Hidden = None
    Hide = None
    I_CheckForCurrentSwitch = None
    Ignore = None
    Included = None
    IncludeNull = None
    InitialBlank = None
    Initialize = None
    InitString = None
    InsertOnly = None
    IntegerDefault = None
    isString = None
    KeepCurentDefaultCode = None
    KeySetup = None
    KeyToList = None
    LastValue = None
    LeaveAlone = None
    LeaveDbNowInsert = None
    LeaveSqlDefault = None
    MagicDefault = None
    MaintainOnRefresh = None
    MakeDefault = None
    Mandatory = None
    Manual = None
    MeaningOfBlank = None
    MustSpecifyData = None
    ncMustSetYourself = None
    ncSystemGenerated = None
    NewOrNonNulls = None
    NewRecord = None
    NewRecordJobState = None
    No_Default = None
    NoAuto = None
    NoDefault = None
    NoDefaultRequired = None
    NoInit = None
    NonDBDefault = None
    NonEmpty = None
    NonNullable = None
    NonUserVisible_NoDefault = None
    NOT_SET = None
    NotDefined = None
    NotInitialized = None
    NotNull = None
    NotNullable = None
    NotNullNoDefault = None
    NotSet = None
    NotSpecified = None
    notThisTypeWhenAddOrEdit = None
    NowCreate = None
    Null = None
    NullableOrEmpryGuidOrEmptyorZeroOrFalse = None
    NullAllowed = None
    NullDefault = None
    NullGuid = None
    NullIfUnassigned = None
    Other = None
    OverrideDefault = None
    ParentTblFirstRec = None
    Parms = None
    PermissionsNoAudit = None
    PermissionsNotEditable = None
    Pick = None
    ProgramControlOrBlank = None
    ProgrammaticOnly = None
    Random = None
    RealZero = None
    RelationshipInsert = None
    Required = None
    RequiredField = None
    RequiredParameter = None
    RequiredUserEntry = None
    Runtime = None
    RuntimeOnly = None
    RuntimeRequired = None
    SetValue = None
    ShowAlwaysInPickList = None
    ShowUserOnInsert = None
    SortOrder = None
    SpaceFiller = None
    SpaceValue = None
    SpecifyReadOnly = None
    String_Blank = None
    String_Empty = None
    StringDefault = None
    SystemAssigned = None
    SystemBlankByte = None
    SystemDefault = None
    SystemDefined = None
    SystemEnumValue = None
    SystemGeneratedNull = None
    SystemInsertsRequired = None
    T = None
    TableOrDefineFilteringScopeGUID = None
    TblConstant = None
    TemplateDefault = None
    TextBox = None
    TimeWhenItemIsSaved = None
    Unknown = None
    Unspecified = None
    Unsupported_Date = None
    Use_flddefault = None
    USE_VALUE_FROM_TEMPLATE_AS_DEFAULT = None
    UseDbValue = None
    UseDefault = None
    UseDefaultForType = None
    UseGlobalDefault = None
    UseGlobalValue = None
    UseParentLookup = None
    User = None
    USERDEFINED = None
    userInputValue = None
    UserSuppliedNotDefaulted = None
    Valid = None
    ValueGiven = None
    ValueNotSet = None
    Variable = None
    Warning = None
    WizardEditable = None
    ZeroGuid = None
    ZeroInit = None
    ZeroString = None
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
