''' <summary>
''' The work order a record is edited for (an order or trouble ticket): a new record opened from a
''' work order takes its site, building and switch from it.
''' </summary>
Partial Public Class AddModifyDisplayControl

    Public Property WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo

    ''' <summary>
    ''' True when the record is edited for a work order; a host that edits a record inside another
    ''' one sets it from the outer record's control.
    ''' </summary>
    Public Property WorkOrderAttached As Boolean
        Get
            Return m_workOrderAttached OrElse WorkOrderGUID <> Guid.Empty OrElse WorkOrderInfo IsNot Nothing
        End Get
        Set(value As Boolean)
            m_workOrderAttached = value
        End Set
    End Property
    Private m_workOrderAttached As Boolean

    ''' <summary>Fills the empty site, building and switch fields of a new record from its work order.</summary>
    Public Sub AutofillFieldsFromWorkPackage()
        If WorkOrderInfo Is Nothing OrElse Not IsNewRecord Then Exit Sub
        AutofillField("SiteGUID", WorkOrderInfo.SiteGUID)
        If WorkOrderInfo.BuildingGUID.HasValue Then AutofillField("BuildingGUID", WorkOrderInfo.BuildingGUID.Value)
        If WorkOrderInfo.SwitchGUID.HasValue Then AutofillField("SwitchGUID", WorkOrderInfo.SwitchGUID.Value)
    End Sub

    ''' <summary>The record's site (its SiteGUID field, as the work order fills it); Nothing when the record has none.</summary>
    Public ReadOnly Property SiteGuidInAMC As Object
        Get
            Return CurrentFieldValue("SiteGUID")
        End Get
    End Property

    Private Sub AutofillField(ByVal fieldName As String, ByVal value As Guid)
        If value = Guid.Empty OrElse Not FieldExistsInPrimaryTable(fieldName) OrElse Not PrimaryDataRow.IsNull(fieldName) Then Exit Sub
        CurrentFieldValue(fieldName, True, True, True) = value
    End Sub

End Class
