Namespace ControlUtilities.GridTreeController
    ''' <summary>
    ''' Class DropResults: Just holds this information in 
    ''' a class for passing by reference
    ''' </summary>
    Public Class DropResults
        ''' <summary>
        ''' A class rather than a structure, so one instance can be updated by each step of a drop.
        ''' All counts start at zero.
        ''' </summary>
        Public RowsSkipped, RowsAddedCount, RowsDuplicateCount As Integer
    End Class 'DropResults
End Namespace
