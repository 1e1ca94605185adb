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

    ''' <summary>Fills the empty site, building and switch fields of a new record from its work order;
    ''' True when it filled any of them.</summary>
    Public Function AutofillFieldsFromWorkPackage() As Boolean
        If WorkOrderInfo Is Nothing OrElse Not IsNewRecord Then Return False
        Dim filled As Boolean = AutofillField("SiteGUID", WorkOrderInfo.SiteGUID)
        If WorkOrderInfo.BuildingGUID.HasValue Then filled = AutofillField("BuildingGUID", WorkOrderInfo.BuildingGUID.Value) OrElse filled
        If WorkOrderInfo.SwitchGUID.HasValue Then filled = AutofillField("SwitchGUID", WorkOrderInfo.SwitchGUID.Value) OrElse filled
        Return filled
    End Function

    ''' <summary>The record's site (its SiteGUID field, as the work order fills it); Nothing when the record has none.</summary>
    Public ReadOnly Property SiteGuidInAMC As Object
        Get
            Return CurrentFieldValue("SiteGUID")
        End Get
    End Property

    Private Function AutofillField(ByVal fieldName As String, ByVal value As Guid) As Boolean
        If value = Guid.Empty OrElse Not FieldExistsInPrimaryTable(fieldName) OrElse Not PrimaryDataRow.IsNull(fieldName) Then Return False
        CurrentFieldValue(fieldName, True, True, True) = value
        Return True
    End Function

End Class
