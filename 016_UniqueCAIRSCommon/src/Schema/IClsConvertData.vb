Namespace Schema
''' <summary>
''' RunConversion receives the shared params. Both SkipThisConversion and AlwaysRun are exposed
''' alongside NeededVersion.
''' </summary>
Public Interface IClsConvertData

    ReadOnly Property ConversionName() As String
    ReadOnly Property NeededVersion() As String

    Sub RunConversion(ByVal params As IConvertDataParams)

    ReadOnly Property SkipThisConversion() As Boolean

    ''' <summary>
    ''' Values follow declaration order, 0 to 12. Reordering the members changes any value stored or
    ''' compared as a number.
    ''' </summary>
    Enum RunBeforeOption
        AfterTableAndViewCreation
        AfterDiscrepancyChanges
        BeforeDiscrepancyChanges
        AfterHistoryConverted
        Always
        OnlyBefore
        OnlyAfter
        AfterDataUpdated
        RunAfterSetup
        AfterAppConfig
        BeforeContentLoad
        BeforeTableRecreate
        AfterDbMergeXmlUpdate
    End Enum
    ReadOnly Property RunBeforeSetting() As RunBeforeOption

    ReadOnly Property AlwaysRun() As Boolean
End Interface
End Namespace
