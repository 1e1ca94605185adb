' Data-access class for direct associations between TCO records and billing accounts. Lists are
' built by the generic association Loader rather than the base list. DoList describes the
' association table by its TCO and account GUID columns, and describes the billing account table
' as the drop-down source, keyed by GUID and shown by account number. The action set's search key
' instead lists through the base class with DisplayListSearch.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Modules.Security
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Properties
Imports System.Data.OracleClient
Imports Unique.Framework.Generic.Association

Public Class TCOAccountAssociation
    Inherits DAOBase

    Private Shared m_actionClass As Actions.TCOAccountAssociation
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.TCOAccountAssociation
        Dim daoSettings As New DAOBaseHelper(m_actionClass, "TCO Direct Account Association")
        daoSettings.SourceSchema = New TCODirectAccountAssoc
        daoSettings.Displays.InsertUpdate = "TCOAccountAssociation.List"
        daoSettings.Displays.ListClass = m_actionClass.DisplayList
        Return daoSettings
    End Function
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        Dim TCOGUID As New DTO.Table.TCODirectAccountAssoc.SchemaName
        Dim billingAcct As New DTO.Table.BillingAccount.SchemaName

        Dim p As New AssociationParams
        ' The association table is described by its TCO GUID and account GUID columns, taken from
        ' the DTO schema name objects.
        p.SetAssociationSchema(TCOGUID.TableOrViewName(), _
            TCOGUID.FnTCOGUID(False), TCOGUID.FnAccountGUID(False))

        ' Billing accounts fill the drop-down: GUID is the stored value and the account number is
        ' the text shown.
        p.SetDropSchema(billingAcct.TableOrViewName(), _
            billingAcct.FnGUID(False), billingAcct.FnAccountNumber(False))

        Loader.DoLoad(p_modelState, p)
    End Sub
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.ListSearchAccountKey
                ' This call resolves to the base overload that takes a display class, so the
                ' Loader-based DoList override above is not used for search listing.
                DoList(p_modelState, m_actionClass.DisplayListSearch, True)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
End Class
