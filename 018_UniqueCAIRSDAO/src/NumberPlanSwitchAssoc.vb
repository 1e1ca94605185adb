' Sets up the number plan switch association data-access class on top of DAOBase. A shared
' Settings function builds the helper that is handed to the base constructor.
Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Core.Business

Public Class NumberPlanSwitchAssoc
    Inherits DAO.DAOBase

#Region "Settings"

    Private Shared m_actionClass As Common.Actions.NumberPlanSwitchAssoc

    Public Sub New()
        MyBase.New(NumberPlanSwitchAssoc.Settings())
    End Sub

    Private Shared Function Settings() As DAO.DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.NumberPlanSwitchAssoc
        Dim dbh As DAO.DAOBase.DAOBaseHelper = New DAO.DAOBase.DAOBaseHelper(m_actionClass, "Number Plan Switch Association")

        ' Add custom settings here...
        Dim dl As New Unique.CAIRS.Common.Display.Keys.NumberPlanSwitchAssoc.DisplayList
        dbh.ParentGuidFieldName = dl.ParentGUIDFieldName

        dbh.SourceSchema = New Unique.CAIRS.Common.Schema.NumberPlanSwitchAssociation
        dbh.Displays.InsertUpdate = "NumberPlanSwitchAssoc.InsertUpdate"
        dbh.Displays.ListClass = dl

        Return dbh
    End Function

#End Region

End Class
