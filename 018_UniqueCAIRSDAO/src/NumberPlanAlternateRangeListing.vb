' Configures the base DAO for alternate listing records with its action class, display name,
' parent GUID field, schema and insert/update display. It adds no overrides, so saves and deletes
' run only the base behaviour. These rows are generated by the alternate range DAO.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Public Class NumberPlanAlternateRangeListing
    Inherits DAOBase

#Region "NumberPlanAlternateRangeListing Helper"

    ''' <summary>
    ''' Replaced on every construction, since Settings assigns it each time.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.NumberPlanAlternateRangeListing

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.NumberPlanAlternateRangeListing

        Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Number Plan Alternate Range Listing")
        helper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName

        helper.SourceSchema = New Unique.CAIRS.Common.Schema.NumberPlanAlternateRangeListing



        helper.Displays.InsertUpdate = "NumberPlanAlternateRangeListing.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList

        Return helper
    End Function

#End Region 'NumberPlanAlternate Helper
End Class 'NumberPlanAlternateRangeListing
