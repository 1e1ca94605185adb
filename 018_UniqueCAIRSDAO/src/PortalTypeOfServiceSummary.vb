' Configures a standard list data-access object over the calls-by-call-type view. It is linked to
' the parent billing account by its GUID and sorted by call type, and both the list and
' insert/update displays are set to the same list display.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Public Class PortalTypeOfServiceSummary
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim _settings = New DAOBaseHelper(New Actions.PortalCallsByCallType, "Bill Total")
        With _settings
            .ParentGuidFieldName = schema.View.PortalCallsByCallType.Fields.BILLING_ACCOUNT_GUID.ToString()
            .PrimarySortField = schema.View.PortalCallsByCallType.Fields.CALL_TYPE.ToString()
            .SourceSchema = New Schema.View.PortalCallsByCallType
        End With
        With _settings.Displays
            .InsertUpdate = "PortalCallsByCallType.List"
            .List = "PortalCallsByCallType.List"
        End With

        Return _settings
    End Function

    ''' <summary>
    ''' This override is empty, so custom action keys are neither handled nor passed on to the base
    ''' class, and any such key does nothing.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        'Nothing needed
    End Sub

End Class
