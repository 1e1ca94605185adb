' Data-access object for configured set device properties. All of its behaviour is the settings
' helper it hands the base constructor.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Public Class ConfiguredSetsDeviceProperties
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim s As New DAOBaseHelper(New Common.Actions.ConfiguredSetsDeviceProperties, "ConfiguredSetsDeviceProperties")
        Dim deviceProperties As New Common.Schema.View.ConfiguredSetDeviceProperties

        ' These three settings tie device properties to billed assignments: they match on the
        ' assignment's SetGUID, go through the set-main association schema, and are labelled by
        ' the set's switch name.
        s.AssignmentGUIDFieldName = Common.Schema.Assignment.Fields.SetGUID.ToString
        s.BilledAssignmentAssocSchema = New Common.Schema.BilledAssignmentSetMainAssoc
        s.BilledAssignmentPrimaryNameField = deviceProperties.FnPrimaryTable(Common.Schema.SetMain.Fields.Set_Name_In_Switch)

        s.SourceSchema = deviceProperties
        s.Displays.InsertUpdate = Unique.CAIRS.Common.Display.Keys.ConfiguredSetsDeviceProperties.InsertUpdate

        Return s

    End Function

End Class
