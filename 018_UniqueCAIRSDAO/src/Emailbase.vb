' Base for the email senders. Each instance creates its own EmailManager and sends through it.
' Shared helpers put an order number in front of a subject and record a sent message as a work
' note. They also build links to a work order from system settings.
Imports Unique.Framework.Email.Data
Imports Unique.CAIRS.DAO.EmailDto
Imports Unique.Framework.SystemSetting.Model
Imports System.Net.Mail

Public Class EmailBase
    ''' <summary>
    ''' Protected, so derived senders can use the same manager that SendEmail calls.
    ''' </summary>
    Protected EmailManager As EmailManager
    Public Sub New()
        EmailManager = New EmailManager()
    End Sub

    Public Overloads Sub SendEmail(ByRef message As MailMessage)
        EmailManager.SendEmail(message)
    End Sub

    Friend Overloads Shared Function FormatSubject(ByVal subjectText As String, ByVal emailDto As EmailDto.WorkOrder) As String
        ' subjectText becomes part of the format string, so braces in it are read as placeholders.
        ' For example, order 1234 and "Approved" give "#1234 Approved".
        Return String.Format("#{0} " + subjectText, emailDto.id.OrderNumber)
    End Function

    ''' <summary>
    ''' With no order number the result keeps the hash and space, as in "# Approved".
    ''' </summary>
    Friend Overloads Shared Function FormatSubject(ByVal subjectText As String, Optional ByVal generalOrderNumber As String = "") As String
        Return String.Format("#{0} " + subjectText, generalOrderNumber)
    End Function

    Friend Sub UpdateWorkNote(ByVal workOrderGuid As Guid, ByVal mailMessage As MailMessage)
        WorkNote.AddWorkNote(workOrderGuid, mailMessage)
    End Sub

    Friend Shared Function GetWorkOrderAppUrl(ByVal workOrder As EmailDto.WorkOrder) As String
        ' The host comes from the "Cairs_LORVEBEX_Domain" setting; building the link itself is
        ' left to LORVEBEXDomainSetting.
        Dim hostName As String = CStr(SystemSettings.GetSystemSetting("Cairs_LORVEBEX_Domain"))
        Dim config As LORVEBEXDomainSetting = New LORVEBEXDomainSetting(hostName)
        Return config.GetWorkOrderAppUrl(workOrder.id.OrderNumber)
    End Function

    Friend Shared Function GetWorkOrderWebUrl(ByVal workOrder As EmailDto.WorkOrder) As String

        Try
            ' Returns an empty string when there is no work package, and also when reading the
            ' property throws, so callers may get "" instead of a sentence.
            If workOrder.WorkPackage Is Nothing Then
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try

        Dim hostName As String = CStr(SystemSettings.GetSystemSetting("SP_Web_Site_URL"))
        Dim url As String = hostName + "/ServiceRequests/Default/ProjectDetails/" + workOrder.WorkPackage.GUID.ToString()
        Dim urlText As String = String.Format("You can view this order by clicking here: {0}", url)
        Return urlText

    End Function

    Friend Shared Function GetWorkOrderWebUrl(ByVal selectedOrderGuid As Guid) As String

        Dim hostName As String = CStr(SystemSettings.GetSystemSetting("SP_Web_Site_URL"))
        ' Same link as the overload above, but the caller supplies the GUID directly and no work
        ' package is checked.
        Dim url As String = hostName + "/ServiceRequests/Default/ProjectDetails/" + selectedOrderGuid.ToString()
        Dim urlText As String = String.Format("You can view this order by clicking here: {0}", url)
        Return urlText

    End Function
End Class
