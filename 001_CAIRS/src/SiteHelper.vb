Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.Utilities

''' <summary>
''' Site work that the site windows share.
''' </summary>
Public Class SiteHelper

    ''' <summary>
    ''' Asks the user to confirm, then deletes the site (Site.DELETE with its GUID). True only when
    ''' the delete went ahead; a new site (empty GUID), a No or a failed delete give False.
    ''' </summary>
    Public Shared Function UserDeleteSite(ByVal siteGuid As Guid, ByVal ownerForm As Form) As Boolean
        If siteGuid = Guid.Empty Then Return False
        If DisplayMessage.Show("Are you sure you want to delete the selected site?", "Delete Site", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Return False
        End If

        Try
            Dim deleteSiteModel As New ModelState(Actions.Site.Delete)
            deleteSiteModel.HashTable.Add("GUID", siteGuid)
            If Not WinController.TransferControl(deleteSiteModel, ownerForm, True) Then Return False
            If deleteSiteModel.HashTable.Contains("ReturnValue") Then
                Return CBool(deleteSiteModel.HashTable("ReturnValue"))
            End If
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(ownerForm, ex)
            Return False
        End Try
    End Function

End Class
