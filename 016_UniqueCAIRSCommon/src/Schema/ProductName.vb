' Product display names, plus helpers that return a fresh list of one product or of all three.
' GetAllGroups compares against MoraleMinder to decide whether to add the MMCalls filegroup, so
' changing that text changes which groups are built.
Namespace Schema
Public Class ProductName
    Public Const CAIRS = "CAIRS"
    Public Const MoraleMinder = "Morale Minder"
    Public Const BillingHistory = "Billing History"

    Public Shared Function AllProducts() As List(Of String)
        Dim _m As New List(Of String)
        _m.Add(CAIRS)
        _m.Add(MoraleMinder)
        _m.Add(BillingHistory)
        Return _m
    End Function

    Public Shared Function CAIRSOnly() As List(Of String)
        Dim _m As New List(Of String)
        _m.Add(CAIRS)
        Return _m
    End Function

    Public Shared Function MoraleMinderOnly() As List(Of String)
        Dim _m As New List(Of String)
        _m.Add(MoraleMinder)
        Return _m
    End Function

    Public Shared Function BillingHistoryOnly() As List(Of String)
        Dim _m As New List(Of String)
        _m.Add(BillingHistory)
        Return _m
    End Function
End Class
End Namespace
