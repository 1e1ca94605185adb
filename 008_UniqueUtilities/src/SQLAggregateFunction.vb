''' <summary>
''' Members take implicit values 0 to 6, so inserting a member shifts every later number.
''' </summary>
Public Enum SQLAggregateFunction
    GROUPBY
    SUM
    MIN
    MAX
    COUNT
    NONE
    AVG
    ' DISTINCT list, and a bit column selected as it is: both are written without a function name.
    Distinct
    ReturnBitAsSelectField
    ' COUNT_BIG, the bigint count (018 BillDelivery's bill count).
    CountBig
End Enum
