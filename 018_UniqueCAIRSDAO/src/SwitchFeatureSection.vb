' Sets up the data access object for switch feature sections. It stores the action object in a
' shared field and supplies the section schema, an insert/update display key and a display list
' class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase

Public Class SwitchFeatureSection
    Inherits DAOBase

    Private Shared m_actionClass As Actions.SwitchFeatureSection

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        ' Runs on every construction, so the shared field holds the action object of the most
        ' recently created instance.
        m_actionClass = New Actions.SwitchFeatureSection
        Dim mySettings As New DAOBaseHelper(m_actionClass, "Switch Feature Section")
        With mySettings

            .SourceSchema = New Schema.SwitchFeatureSection

            .Displays.InsertUpdate = "SwitchFeatureSection.InsertUpdate"
            .Displays.ListClass = New Display.Keys.SwitchFeatureSection.DisplayList    'Use a DisplayList

        End With

        Return mySettings

    End Function

End Class
