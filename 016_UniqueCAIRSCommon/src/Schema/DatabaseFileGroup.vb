' Defines name constants for database filegroups, beta schemas and product libraries. GetAllGroups
' turns the filegroup names into FileGroup objects, and it adds one group only when a given
' product is licensed. ProductLibrary.ToList returns the library names in a fixed order.
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Schema
Public Class DatabaseFileGroup
    ''' <summary>
    ''' All tables are stored into the default group called: "Main"
    ''' </summary>
    Public Const GroupMain = "Main"

    Public Const GroupArchive = "Archive"
    Public Const GroupBilling = "Billing"
    Public Const GroupCalls = "Calls"
    Public Const GroupSets = "Sets"
    Public Const GroupUserLogs = "UserLogs"
    Public Const GroupMMCalls = "MMCalls"

    ''' <summary>
    ''' ProductList must not be Nothing. Contains does an exact, case-sensitive match against
    ''' ProductName.MoraleMinder ("Morale Minder"), so passing BetaSchema.MoraleMinder or
    ''' ProductLibrary.MoraleMinder does not add MMCalls.
    ''' </summary>
    Public Function GetAllGroups(ByVal ProductList As List(Of String)) As List(Of FileGroup)
        Dim _m As New List(Of FileGroup)
        ' Main is the only group marked as the default, and every group except MMCalls gets one
        ' file.
        _m.Add(New FileGroup() With {.Name = GroupMain, .TotalFiles = 1, .IsDefaultGroup = True})
        _m.Add(New FileGroup() With {.Name = GroupArchive, .TotalFiles = 1})
        _m.Add(New FileGroup() With {.Name = GroupBilling, .TotalFiles = 1})
        _m.Add(New FileGroup() With {.Name = GroupCalls, .TotalFiles = 1})
        _m.Add(New FileGroup() With {.Name = GroupSets, .TotalFiles = 1})
        _m.Add(New FileGroup() With {.Name = GroupUserLogs, .TotalFiles = 1})
        If ProductList.Contains(ProductName.MoraleMinder) Then
            _m.Add(New FileGroup() With {.Name = GroupMMCalls, .TotalFiles = 3})
        End If

        Return _m
    End Function
End Class

''' <summary>
''' BetaSchema.MoraleMinder has no space in it, unlike ProductName.MoraleMinder, so the two are not
''' interchangeable.
''' </summary>
Public Class BetaSchema
    Public Const SetDevice = "SetDevice"
    Public Const BillDiscrepancy = "BillDiscrepancy"
    Public Const CoreNew = "CoreNew"
    Public Const Security = "Security"
    Public Const UCE = "UCE"
    Public Const MoraleMinder = "MoraleMinder"
    Public Const BillingHistory = "BillingHistory"
    Public Const WorkTicket = "WorkTicket"
End Class

Public Class ProductLibrary
    Public Const CAIRS = "Unique.DTO"
    Public Const Security = "SecurityModel"
    Public Const MoraleMinder = "MoraleMinderModel"
    Public Const CustomerManager = "CustomerManagerModel"
    Public Const SharedCode = "SharedModel"
    Public Const BillingHistory = "BillingHistory"

    ''' <summary>
    ''' A new list is built on each call, so a caller can change it without affecting other callers.
    ''' </summary>
    Public Shared Function ToList() As List(Of String)
        Dim _m As New List(Of String)
        _m.Add(CAIRS)
        _m.Add(Security)
        _m.Add(MoraleMinder)
        _m.Add(CustomerManager)
        _m.Add(SharedCode)
        _m.Add(BillingHistory)

        Return _m
    End Function
End Class
End Namespace
