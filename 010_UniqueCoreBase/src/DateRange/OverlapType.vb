Namespace DateRange
''' <summary>
''' Each value names how a selection lies against a range. The x marks show the part that the two
''' share.
''' </summary>
Public Enum OverlapType
    ''' <summary>
    ''' RANGE      |-----------------------------------|
    ''' SELECTION        |-----------|
    ''' RESULT           |xxxxxxxxxxx|
    ''' </summary>
    Start_Overlaps

    ''' <summary>
    ''' RANGE      |-----------------------------------|
    ''' SELECTION         |--------------------|
    ''' RESULT            |xxxxxxxxxxxxxxxxxxxx|
    ''' </summary>
    Contained_In_Range

    ''' <summary>
    ''' RANGE      |-----------------------------------|
    ''' SELECTION                 |-----------|
    ''' RESULT                    |xxxxxxxxxxx|
    ''' </summary>
    End_Overlaps

    ''' <summary>
    ''' RANGE      |-----------------------------------|
    ''' SELECTION   |-------------------------------------|
    ''' RESULT                            |xxxxxxxxxxxxx|
    ''' </summary>
    Total_Overlap

    ''' <summary>
    ''' None means the selection and the range share no part at all.
    ''' </summary>
    None
End Enum
End Namespace
