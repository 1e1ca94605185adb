Imports Unique.Utilities

''' <summary>
''' The number and port pickers of the grid: the NumberDropDown on its number column and the
''' PortDropDown on its port column, listing the numbers or ports of the site and switch of the
''' record shown (its SiteGUID and SwitchGUID columns).
''' </summary>
Partial Public Class AddModifyDisplayControl

    Private m_numberDropDown As ControlUtilities.NumberDropDown
    Private m_portDropDown As ControlUtilities.PortDropDown
    Private m_dropDownDeviceGuid As Guid

    ''' <summary>The number picker; Nothing until SetupNumberDropDown.</summary>
    Public ReadOnly Property NumberDropDown As ControlUtilities.NumberDropDown
        Get
            Return m_numberDropDown
        End Get
    End Property

    ''' <summary>The port picker; Nothing until SetupPortDropDown.</summary>
    Public ReadOnly Property PortDropDown As ControlUtilities.PortDropDown
        Get
            Return m_portDropDown
        End Get
    End Property

    ''' <summary>The device (set) the pickers were last set up for.</summary>
    Public ReadOnly Property DropDownDeviceGuid As Guid
        Get
            Return m_dropDownDeviceGuid
        End Get
    End Property

    ''' <summary>
    ''' Puts the number picker on the grid's number column (made once, then reloaded for the record's
    ''' current site and switch) with the list action given, and makes numberGuid its current number.
    ''' </summary>
    Public Sub SetupNumberDropDown(ByVal deviceGuid As Guid, ByVal numberGuid As Guid, ByVal listActionKey As String, ByVal setDirLineGuidAsValue As Boolean)
        m_dropDownDeviceGuid = deviceGuid
        Dim siteGuid As Guid = GuidHelper.ObjectToGuid(CurrentFieldValue("SiteGUID"))
        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(CurrentFieldValue("SwitchGUID"))
        If m_numberDropDown Is Nothing Then
            m_numberDropDown = New ControlUtilities.NumberDropDown(Me.Controls, listActionKey, siteGuid, switchGuid, setDirLineGuidAsValue)
        Else
            m_numberDropDown.ReloadSiteAndSwitch(listActionKey, siteGuid, switchGuid, setDirLineGuidAsValue)
        End If
        If TheGrid.DisplayLayout.Bands.Count > 0 Then m_numberDropDown.SetupNumberDropDown(TheGrid, TheGrid.DisplayLayout.Bands(0))
        m_numberDropDown.NumberGuid = numberGuid
    End Sub

    ''' <summary>
    ''' Puts the port picker on the grid's port column (made once, then reloaded) for the record's
    ''' current site and switch and the set type category given.
    ''' </summary>
    Public Sub SetupPortDropDown(ByVal deviceGuid As Guid, ByVal numberGuid As Guid, ByVal category As Unique.CAIRS.Common.Schema.SetType.CategoryType)
        m_dropDownDeviceGuid = deviceGuid
        Dim siteGuid As Guid = GuidHelper.ObjectToGuid(CurrentFieldValue("SiteGUID"))
        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(CurrentFieldValue("SwitchGUID"))
        If m_portDropDown Is Nothing Then
            m_portDropDown = New ControlUtilities.PortDropDown(Me.Controls, siteGuid, switchGuid, CInt(category))
        Else
            m_portDropDown.ReloadPortDropDown(siteGuid, switchGuid, CInt(category))
        End If
        If TheGrid.DisplayLayout.Bands.Count > 0 Then m_portDropDown.SetupPortDropDown(TheGrid, TheGrid.DisplayLayout.Bands(0))
    End Sub

End Class
