Imports Unique.CAIRS.Common.Schema

Public Class AppointmentOwnerDropdownTests

    ''' <summary>The owner list of the appointment schedule offers every owner key.</summary>
    <Fact>
    Public Sub OwnerListOffersEveryOwnerKey()
        Dim owners As DataTable = New SystemAppointmentScheduleOld().BuildOwnerDropdown()

        Assert.Equal(System.Enum.GetNames(GetType(SystemAppointmentScheduleOld.OwnerKey)), owners.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ValueKEY"))).ToArray())
    End Sub

End Class
