' Sets up the data-access object for CALTETIX zones by handing the base class a helper with its
' action class, schema, displays and change-tracking field.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework
Imports Unique.Utilities

''' <summary>
''' DAO for CALTETIX zones. Only the base actions are used.
''' </summary>
Public Class CALTETIXZone
    Inherits DAOBase

#Region "Members"

''' <summary>
''' Replaced by Settings each time a new instance is constructed.
''' </summary>
Private Shared m_actionClass As CAIRS.Common.Actions.CALTETIXZone

#End Region

#Region "Constructors"

Public Sub New()
MyBase.New(Settings())

End Sub

#End Region

#Region "Shared Methods"

Private Shared Function Settings() As DAOBaseHelper
m_actionClass = New CAIRS.Common.Actions.CALTETIXZone()
Dim helper = New DAOBaseHelper(m_actionClass, "CALTETIX Zone")
Dim schema = New CAIRS.Common.Schema.CALTETIXZone()
helper.SourceSchema = schema

helper.Displays.InsertUpdate = "CALTETIXZone.InsertUpdate"
helper.Displays.ListClass = New Display.Keys.CALTETIXZone.DisplayList
' This is a literal column name, so it must match the schema column exactly.
helper.TrackChangesPrimaryField = "CALTETIX_Zone_Name"

Return helper
End Function

#End Region

End Class
