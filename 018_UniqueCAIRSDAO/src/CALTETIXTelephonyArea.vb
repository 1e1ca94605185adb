' Sets up the data-access object for CALTETIX telephony areas by handing the base class a helper
' with its action class, schema, displays and change-tracking field.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework
Imports Unique.Utilities

''' <summary>
''' DAO for CALTETIX telephony areas. Only the base actions are used.
''' </summary>
Public Class CALTETIXTelephonyArea
    Inherits DAOBase

#Region "Members"

''' <summary>
''' Replaced by Settings each time a new instance is constructed.
''' </summary>
Private Shared m_actionClass As CAIRS.Common.Actions.CALTETIXTelephonyArea

#End Region

#Region "Constructors"

Public Sub New()
MyBase.New(Settings())

End Sub

#End Region

#Region "Shared Methods"

Private Shared Function Settings() As DAOBaseHelper
m_actionClass = New CAIRS.Common.Actions.CALTETIXTelephonyArea()
Dim helper = New DAOBaseHelper(m_actionClass, "CALTETIX Telephony Area")
Dim schema = New CAIRS.Common.Schema.CALTETIXTelephonyArea()
helper.SourceSchema = schema

helper.Displays.InsertUpdate = "CALTETIXTelephonyArea.InsertUpdate"
helper.Displays.ListClass = New Display.Keys.CALTETIXTelephonyArea.DisplayList
' The column name is a literal string here rather than coming from schema.Fn, so renaming the
' column also means editing this text.
helper.TrackChangesPrimaryField = "CALTETIX_Telephony_Area_Name"

Return helper
End Function

#End Region

End Class
