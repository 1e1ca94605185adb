' Contracts for data restricted to the current user's accounts, organizations or sites. The
' generic forms return an expression that selects the DTO field to filter on. The non-generic
' forms return a ready-built SearchGroup instead.
Imports Unique.CoreBase.Root
Imports Unique.Utilities.Search
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports System.Linq.Expressions

Public Interface ILimitableByAccount(Of DTO As {IDTOBase})
    Function GetAccountField() As Expression(Of Func(Of DTO, Object))
End Interface

Public Interface ILimitableByOrganization(Of DTO As {IDTOBase})
    Function GetOrgField() As Expression(Of Func(Of DTO, Object))
End Interface

Public Interface ILimitableBySite(Of DTO As {IDTOBase})
    Function GetSiteField() As Expression(Of Func(Of DTO, Object))
End Interface

Public Interface ILimitableByOrganization
    Function GetLimitByOrgSearchGroup() As SearchGroup
End Interface

Public Interface ILimitableBySite
    Function GetLimitBySiteSearchGroup() As SearchGroup
End Interface
