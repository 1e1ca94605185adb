' Exposes the current record's context: whether it is new, the selected site, work order,
' organization and subscriber GUIDs, and a settable accounting fill setting.
Namespace UIHelper.AssignedEquipment
    Public Interface IRelatedInfo
        ReadOnly Property IsNewRecord() As Boolean
        ReadOnly Property SiteGuidSelected() As System.Guid
        ReadOnly Property WorkOrderGuidSelected() As System.Guid
        ReadOnly Property OrganizationGuidSelected() As System.Guid
        ReadOnly Property SubscriberGuidSelected() As System.Guid
        Property FillAccountingEntryInfo() As CAIRS.UIHelper.Account.Binding.FillFromAccountValues
    End Interface
End Namespace
