' Defines shared global search pieces for the desktop client: a holder for a callback that opens a
' form from a search result, and one search client helper shared across the process.
Imports Unique.CAIRS.Common.CommonBase
Imports Unique.CAIRS.Common.CommonBase.Interfaces.CommonFile
Imports Unique.CAIRS.Common.File
Imports Unique.CoreBase.Root.Command.File.Download
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.Root
Imports Unique.Utilities

Namespace GlobalSearch
    Public Class SearchCategoryDesktopClientData
        ''' <summary>
        ''' Callback that takes a search result and a flag and returns the CAIRSBaseForm to show.
        ''' </summary>
        Public Property ShowMainFormFunc As Func(Of Unique.Utilities.GlobalSearch.SearchResult, Boolean, CAIRSBaseForm)
    End Class
    Public Class GlobalSearchShared
        ' Provides access to all the methods in the Global Search client API
        Public Shared Property SearchClientHelper As New SearchClientHelper
    End Class
End Namespace
