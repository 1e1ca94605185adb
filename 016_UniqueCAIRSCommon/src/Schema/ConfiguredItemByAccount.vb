Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
    ''' <summary>
    ''' ConfiguredItem by Billing Account and Assignment; Used to avoid a double-counting of charges by ConfiguredItem and corresponding ComponentType Charges.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class ConfiguredItemByAccount
        Implements IClsDatabaseView, IClsDataDefinition

    End Class
    End Class
End Namespace
