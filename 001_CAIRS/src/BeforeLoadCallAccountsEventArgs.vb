' Holds the called-number entries to load and turns that list into lookup dictionaries: one keyed
' by DirectoryNumber holding each entry's DirectoryInfo, one keyed by each entry's ToString
' holding the entry itself.
Option Strict On
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing

Public Class BeforeLoadCallAccountsEventArgs
    Inherits EventArgs

    Public Property LstNumbersToLoad As ListCalledNumberDirectoryInfo = New ListCalledNumberDirectoryInfo

    ''' <summary>
    ''' When several entries share a DirectoryNumber, the first in list order wins and later ones
    ''' are skipped; an empty list gives an empty dictionary.
    ''' </summary>
    Public Function FillNumberDictionary() As Dictionary(Of String, CalledNumberDirectoryInfo)
        Dim dicNumberToPopulate As New Dictionary(Of String, CalledNumberDirectoryInfo)
        For Each nbr In Me.LstNumbersToLoad
            If dicNumberToPopulate.ContainsKey(nbr.DirectoryNumber) Then
                'do nothing - already there
            Else
                dicNumberToPopulate.Add(nbr.DirectoryNumber, nbr.DirectoryInfo)
            End If
        Next
        Return dicNumberToPopulate
    End Function

    Public Function FillAppearanceDictionary() As Dictionary(Of String, CalledNumberAppearanceInfo)
        Dim dicAppToPopulate As New Dictionary(Of String, CalledNumberAppearanceInfo)
        For Each nbr In Me.LstNumbersToLoad
            ' Keys are the entries' text forms, so entries whose ToString matches collapse into
            ' the first one.
            If Not dicAppToPopulate.ContainsKey(nbr.ToString) Then
                dicAppToPopulate.Add(nbr.ToString, nbr)
            End If
        Next
        Return dicAppToPopulate
    End Function

End Class
