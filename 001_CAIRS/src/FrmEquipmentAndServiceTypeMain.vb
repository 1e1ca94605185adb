' Top-level edit form for equipment or service types. It hands its menu item to the details form
' it creates and seeds new records with the matching kind flag, where option 1 marks a service
' type.
Option Explicit On
Option Strict On
Option Infer Off


Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema

Public Class FrmEquipmentAndServiceTypeMain
    Inherits FrmGenericEditMain

#Region " Constructor "

    Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.EquipmentServiceType, GetSettings(e), deleteFunction)
        InitializeComponent()
        m_menuItem = e.MenuItem
    End Sub

    ''' <summary>
    ''' Only reached by the designer; m_menuItem stays Nothing and the caption is empty.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.Actions.EquipmentServiceType, GetSettings(Nothing), Nothing)

        'This code is required by the Windows Form Designer
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Shared because it runs inside the MyBase.New call. For example, a menu item named Service
    ''' gives the caption "Service type", and no event arguments give an empty caption.
    ''' </summary>
    Private Shared Function GetSettings(ByVal e As NewCAIRSMenuFormEventArgs) As ControlUtilities.UltraToolbar.ToolHelper
        Dim lCaption As String
        If e Is Nothing Then
            lCaption = String.Empty
        Else
            lCaption = e.MenuItem.Name & " type"
        End If
        Dim lSettings As New ControlUtilities.UltraToolbar.ToolHelper(lCaption, 0)
        Return lSettings
    End Function

    Private m_menuItem As MenuItem

    ''' <summary>
    ''' Sets Is_Service_Type on the details form for a new record by the same option-1 rule that the
    ''' details form uses.
    ''' </summary>
    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        Dim isService As Boolean = m_menuItem.FormDisplayOption = 1
        m_frmDetails(EquipmentServiceType.Fields.Is_Service_Type.ToString, False, False) = isService
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Passing the menu item lets the details form derive the same kind flag on its own.
        Return New FrmEquipmentAndServiceTypeDetails(m_deleteFunction, m_menuItem)
    End Function

End Class
