' Keeps the client's web-service session alive on a timer and builds the form that shows an XML
' content item. Each timer tick asks the service to extend the current session, then either logs
' the user out or starts the timer again. GetXmlContentHandlerUI finds a form type from the item's
' GUI class and assembly names, falls back to XmlContentHandlerUI, and hands the item to the form
' it creates.
Imports System.Security.Permissions
Imports Infragistics.Win
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Settings
Imports Unique.CAIRS.Common.XmlContentHandler
Imports Unique.Meta
Imports Unique.Utilities.FileUtilities
Imports Unique.Utilities.XmlUtilities
Imports Unique.CAIRS.ClientFacade.UI
Imports Unique.CAIRS.ClientFacade.UI.CopyMode
Imports Unique.CAIRS.ClientFacade.UI.Excel
Imports Unique.UtilityBase
Imports System.Runtime.CompilerServices


Partial Public Class LORVEBEX
    Implements IXmlContentHandlerFactory
    ''' <summary>
    ''' Drives the keep-alive check; the Tick handler below enables and starts it again after each
    ''' successful check.
    ''' </summary>
    Private WithEvents m_oTimer As New Timer()


    Private Sub tmrServerLogin_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles m_oTimer.Tick
        Dim blnSessionTimedOut As Boolean

        Try

            ' Missing session info counts as a timed-out session, so the user is logged out
            ' without the service ever being called.
            If App.CurrentWSSessionInfo Is Nothing Then
                blnSessionTimedOut = True
            Else
                blnSessionTimedOut = Not WS.Service.KeepSessionAlive(App.CurrentWSSessionInfo.SessionHash)
            End If

            If blnSessionTimedOut Then
                Call LogOutUSer()
            Else
                ' The timer is started again only on success; the logout path leaves it untouched.
                m_oTimer.Enabled = True
                m_oTimer.Start()
            End If
        Catch ex As Exception
            Throw ExceptionUtils.CreateApplicationException(ex, BasicExceptionId.SscIdApplication)
        End Try
    End Sub


#Region "Implements IXmlContentHandlerUIFactory"

    Public Overloads Function GetXmlContentHandlerUI(xmlItem As XmlContentHandlerItem) As Form Implements IXmlContentHandlerFactory.GetXmlContentHandlerUI
        Dim objMethod As System.Reflection.MethodInfo = Nothing
        Dim oType As Type

        If xmlItem IsNot Nothing Then
            If xmlItem.GUI_ASSEMBLY_NAME.Trim().Length > 0 AndAlso xmlItem.GUI_CLASS_NAME.Trim().Length > 0 Then
                Try
                    ' For example, class "A.B" in assembly "C" gives "A.B, C". This one-argument
                    ' Type.GetType overload returns Nothing for a name it cannot resolve.
                    oType = Type.GetType("" + xmlItem.GUI_CLASS_NAME + ", " + xmlItem.GUI_ASSEMBLY_NAME)
                Catch ex As Exception
                    Throw ExceptionUtils.CreateApplicationException(ex, BasicExceptionId.SscIdApplication)
                End Try
            End If
        End If

        ' Reached with Nothing when the item is Nothing, either name is blank, or the type could
        ' not be resolved; each of these falls back to the base UI form.
        If oType Is Nothing Then
            oType = GetType(XmlContentHandlerUI)
        End If

        Dim baseForm As XmlContentHandlerUI

        baseForm = TryCast(CreateInstance(oType), XmlContentHandlerUI)

        ' TryCast yields Nothing when the created object is not an XmlContentHandlerUI, which ends
        ' in an application exception rather than returning no form.
        If baseForm Is Nothing Then
            Throw ExceptionUtils.CreateApplicationException(BasicExceptionId.SscIdApplication)
        End If

        baseForm.XmlContentHandlerItem = xmlItem


        Return baseForm
    End Function

#End Region

End Class
