' Seven DAOBase subclasses for call pricing lookups. They differ only in the helper settings
' returned by their shared GetSettings functions, which run before each base constructor: action
' class, display name, schema, primary sort field and the named InsertUpdate and List displays.
' Four of them (dial codes, exchange rate, rates and zone times) set ParentGuidFieldName to a GUID
' column, which ties each row to a group record. Dial codes group, rate type and zone group set no
' parent field.
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Dial codes sort by their code. ParentGuidFieldName links each code to its dial codes group, so a
''' code is always handled under one dial codes group row.
''' </summary>
Public Class UCE_DialCodes : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.UCE_DialCodes, "Dial Codes")
        rVal.SourceSchema = New Common.Schema.UCE_DialCodes
        rVal.PrimarySortField = Common.Schema.UCE_DialCodes.Fields.Code.ToString
        rVal.Displays.InsertUpdate = "UCE_DialCodes.InsertUpdate"
        rVal.Displays.List = "UCE_DialCodes.List"
        ' The parent link is the dial codes group GUID, so child lists are filtered by the selected
        ' dial codes group.
        rVal.ParentGuidFieldName = Common.Schema.UCE_DialCodes.Fields.DialCodesGroupGUID.ToString
        Return rVal
    End Function

End Class

''' <summary>
''' A top-level record with no parent field, sorted by its Dial_Codes_Group name. Dial code rows
''' point to it through DialCodesGroupGUID.
''' </summary>
Public Class UCE_DialCodesGroup : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.UCE_DialCodesGroup, "Dial Codes Group")
        rVal.SourceSchema = New Common.Schema.UCE_DialCodesGroup
        rVal.PrimarySortField = Common.Schema.UCE_DialCodesGroup.Fields.Dial_Codes_Group.ToString
        rVal.Displays.InsertUpdate = "UCE_DialCodesGroup.InsertUpdate"
        rVal.Displays.List = "UCE_DialCodesGroup.List"
        Return rVal
    End Function

End Class

Public Class UCE_ExchangeRate : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.UCE_ExchangeRate, "Exchange Rate")
        rVal.SourceSchema = New Common.Schema.UCE_ExchangeRate
        ' " DESC" is appended to the field name, so the sort text carries its own direction and
        ' the latest conversion date comes first.
        rVal.PrimarySortField = Common.Schema.UCE_ExchangeRate.Fields.Conversion_Date.ToString & " DESC"
        rVal.Displays.InsertUpdate = "UCE_ExchangeRate.InsertUpdate"
        rVal.Displays.List = "UCE_ExchangeRate.List"
        ' Exchange rates are linked to a parent through the CallPricingGroupGUID column.
        rVal.ParentGuidFieldName = Common.Schema.UCE_ExchangeRate.Fields.CallPricingGroupGUID.ToString
        Return rVal
    End Function

End Class

Public Class UCE_Rates : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.UCE_Rates, "Rates")
        rVal.SourceSchema = New Common.Schema.UCE_Rates
        ' Sorted ascending by effective-from date and linked to a parent through RateGroupsGUID.
        rVal.PrimarySortField = Common.Schema.UCE_Rates.Fields.EffectiveFromDate.ToString
        rVal.Displays.InsertUpdate = "UCE_Rates.InsertUpdate"
        rVal.Displays.List = "UCE_Rates.List"
        rVal.ParentGuidFieldName = Common.Schema.UCE_Rates.Fields.RateGroupsGUID.ToString
        Return rVal
    End Function

End Class

Public Class UCE_RateType : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.UCE_RateType, "Rate Type")
        ' The schema here is the imported UCE_RateTypes class, used unqualified, unlike the
        ' Common.Schema-qualified names elsewhere in this file.
        rVal.SourceSchema = New UCE_RateTypes
        rVal.PrimarySortField = UCE_RateTypes.Fields.Rate_Type.ToString
        rVal.Displays.InsertUpdate = "UCE_RateType.InsertUpdate"
        rVal.Displays.List = "UCE_RateType.List"
        Return rVal
    End Function

End Class

Public Class UCE_ZoneGroup : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.UCE_ZoneGroup, "Zone Group")
        ' Like rate type, zone group is a top-level record with no parent field, sorted by its
        ' Zone_Group name.
        rVal.SourceSchema = New UCE_ZoneGroups
        rVal.PrimarySortField = UCE_ZoneGroups.Fields.Zone_Group.ToString
        rVal.Displays.InsertUpdate = "UCE_ZoneGroup.InsertUpdate"
        rVal.Displays.List = "UCE_ZoneGroup.List"
        Return rVal
    End Function

End Class

Public Class UCE_ZoneTimes : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.UCE_ZoneTimes, "Zone Times")
        rVal.SourceSchema = New Common.Schema.UCE_ZoneTimes
        ' Zone times sort by start time and are linked to a parent through the ZoneGroupsGUID
        ' column.
        rVal.PrimarySortField = Common.Schema.UCE_ZoneTimes.Fields.Start_Time.ToString
        rVal.Displays.InsertUpdate = "UCE_ZoneTimes.InsertUpdate"
        rVal.Displays.List = "UCE_ZoneTimes.List"
        rVal.ParentGuidFieldName = Common.Schema.UCE_ZoneTimes.Fields.ZoneGroupsGUID.ToString
        Return rVal
    End Function

End Class
