Namespace Root.DAOCore.DDL.Component

#Region "Enumerations"

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Enumeration signifying database recovery type (FULL, BULK_LOGGED, SIMPLE)
    ''' </summary>
    ''' <remarks>
    ''' NOTE: this is not currently researched to exact meaning of upgrade behavior SP, item names map 
    ''' to LEGACY VB6 code - LOOK THIS UP BEFORE USING!!!
    '''
    ''' </remarks>
    ''' ----------------------------------------------------------------------------------------------------
    Public Enum RecoveryModelType
        ''' <summary>
        ''' No explicit values are assigned, so FULL is 0, BULK_LOGGED 1 and SIMPLE 2; reordering
        ''' members changes these numbers.
        ''' </summary>
        FULL
        BULK_LOGGED
        SIMPLE
    End Enum

#End Region

End Namespace
