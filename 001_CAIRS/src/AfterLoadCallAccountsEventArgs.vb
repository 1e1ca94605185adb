' Carries the directory info that was loaded, keyed by string, to handlers after a load.
Option Strict On
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing

Public Class AfterLoadCallAccountsEventArgs
    Inherits EventArgs

    Public Property NumbersLoaded As Dictionary(Of String, CalledNumberDirectoryInfo)

End Class
