Imports Unique.SwitchAPI.Cisco
Imports Unique.Utilities

Partial Public Class CiscoSync

    ''' <summary>
    ''' Syncs the one Cisco phone in "GUID" with its switch (018 CiscoPhone's single-set sync): the
    ''' phone's AXL connection is found, and the conversation with the switch stops at the device,
    ''' which can't be reached from this build.
    ''' </summary>
    Public Shared Sub DoSingleSetSync(p_modelState As ModelState, user As Unique.Framework.Security.Model.UserPrivileges)
        Throw CiscoDataAccess.SwitchNotReachable(CiscoDataAccess.ConnectionOfPhone(GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))))
    End Sub

End Class
