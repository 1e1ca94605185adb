' Holds the inputs that LoadDropdown reads to build the billing account dropdown query:
' organization, site and subscriber GUIDs, an optional charge type, the result table name and an
' optional GUID filter set. The organization-filtering system setting is read lazily and cached
' per instance, so repeated calls on one parameters object query the setting store only once.
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Billing.AccountDropdown

Public MustInherit Class DropdownParametersBase
  Implements IDropdownParameters

  ''' <summary>
  ''' Cached setting value; Nothing means the setting has not been read yet for this instance.
  ''' </summary>
  Private m_settingOrgIsFilteredByAccount As Boolean?

  Public Property OrgGuid As System.Guid Implements IDropdownParameters.OrgGuid
  Public Property SiteGuid As System.Guid Implements IDropdownParameters.SiteGuid
  Public Property SubscriberGuid As System.Guid Implements IDropdownParameters.SubscriberGuid
  Public Property ChargeType As DTO.Table.BilledAssignmentAccounts.ChargeType? Implements IDropdownParameters.ChargeType
  Public Property ShouldReturnEmptyDropdown As Boolean Implements IDropdownParameters.ShouldReturnEmptyDropdown
  Public Property DropdownTableName As String Implements IDropdownParameters.DropdownTableName
  Public Property DropdownFilterGuidHashSet As HashSet(Of Guid) Implements IDropdownParameters.DropdownFilterGuidHashSet

  Public Function GetSettingOrgIsFilteredByAccount() As Boolean Implements IDropdownParameters.GetSettingOrgIsFilteredByAccount
    If Not m_settingOrgIsFilteredByAccount.HasValue Then
      Using dao = New Setting.System.LoadValueByName()
        ' Reads the named system setting as a Boolean, passing False as the default value, and
        ' stores it so later calls skip the lookup.
        m_settingOrgIsFilteredByAccount = dao.GetValueAsBoolean("Filter Organizations By Account", False)
      End Using
    End If

    Return m_settingOrgIsFilteredByAccount.Value
  End Function

End Class 'DropdownParametersBase

End Namespace 'Unique.CAIRS.Common.Helpers.DAOCore.Billing.AccountDropdown
