' Holds one billing assignment account record. It has five reference GUIDs that tie it to a billed
' assignment, site, subscriber, organization and billing account. It also has a charge type and a
' billing period, which doubles as the date-range start and end. ReferenceGuidValuesMatch and
' CopyReferenceValuesTo work on the same five reference GUIDs, so after a copy the two records
' match. Copy clones the whole record, dates included.
Imports Unique.DTO.Table.BilledAssignmentAccounts

Namespace Helpers.DTOBasic.Billing
Public Class BilledAssignmentAccount
    Implements IBilledAssignmentAccount
    Implements IBillingRange(Of BilledAssignmentAccount)

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region '/////////////////////////////////////////////////////////////////////////////////////////////
#Region " Class Properties "

    Public Property GUID() As Guid Implements IBilledAssignmentAccount.GUID

    Public Property BilledAssignmentGUID() As Guid Implements IBilledAssignmentAccount.BilledAssignmentGUID

    Public Property ChargeType() As ChargeType Implements IBilledAssignmentAccount.ChargeType

    Public Property SiteGUID() As Guid Implements IBilledAssignmentAccount.SiteGUID

    Public Property SubscriberGUID() As Guid Implements IBilledAssignmentAccount.SubscriberGUID

    Public Property OrganizationGUID() As Guid Implements IBilledAssignmentAccount.OrganizationGUID

    Public Property BillingAccountGUID() As Guid Implements IBilledAssignmentAccount.BillingAccountGUID

    ''' <summary>
    ''' This one property is both the billing start and the date-range StartDate, so date-range code
    ''' that moves StartDate moves the billing start.
    ''' </summary>
    Public Property BillingStartDate() As Date Implements IBilledAssignmentAccount.BillingStartDate, CoreBase.DateRange.IDateRange.StartDate

    ''' <summary>
    ''' Nothing means the billing period has no end. The same value is the date-range EndDate.
    ''' </summary>
    Public Property BillingEndDate() As Date? Implements IBilledAssignmentAccount.BillingEndDate, CoreBase.DateRange.IDateRange.EndDate

    Public Property IsAutomaticAdjustment As Boolean?

#End Region '/////////////////////////////////////////////////////////////////////////////////////////////
#Region " Public / Imports Properties "

    ''' <summary>
    ''' Compares only the five reference GUIDs and stops at the first difference. GUID, ChargeType,
    ''' the dates and IsAutomaticAdjustment are ignored, so records for different periods of one
    ''' assignment still match. A Nothing item throws on the first property access.
    ''' </summary>
    Public Function ReferenceGuidValuesMatch(ByVal item As BilledAssignmentAccount) As Boolean

        If item.BilledAssignmentGUID <> Me.BilledAssignmentGUID Then
            Return False

        ElseIf item.SiteGUID <> Me.SiteGUID Then
            Return False

        ElseIf item.SubscriberGUID <> Me.SubscriberGUID Then
            Return False

        ElseIf item.OrganizationGUID <> Me.OrganizationGUID Then
            Return False

        ElseIf item.BillingAccountGUID <> Me.BillingAccountGUID Then
            Return False

        Else

            Return True
        End If

    End Function

    ''' <summary>
    ''' Copies exactly the GUIDs that ReferenceGuidValuesMatch checks and leaves copyTo's own GUID,
    ''' charge type and dates as they were.
    ''' </summary>
    Public Sub CopyReferenceValuesTo(ByVal copyTo As BilledAssignmentAccount)


        copyTo.BilledAssignmentGUID = Me.BilledAssignmentGUID
        copyTo.SiteGUID = Me.SiteGUID
        copyTo.SubscriberGUID = Me.SubscriberGUID
        copyTo.OrganizationGUID = Me.OrganizationGUID
        copyTo.BillingAccountGUID = Me.BillingAccountGUID

    End Sub

    Public Function Copy() As BilledAssignmentAccount Implements CoreBase.DateRange.IDateRange(Of BilledAssignmentAccount).Copy
        ' MemberwiseClone copies every field of this record, so changing the copy's dates or GUIDs
        ' later leaves this instance unchanged.
        Return DirectCast(Me.MemberwiseClone, BilledAssignmentAccount)
    End Function

#End Region
End Class
End Namespace
