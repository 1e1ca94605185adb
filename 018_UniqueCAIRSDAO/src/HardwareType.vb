' Registers hardware types with DAOBase under the display name "Hardware Type", using the
' HardwareType schema and list display; its InsertUpdate display key is the list key
' "HardwareType.List".
Imports Unique.CAIRS.Common

Public Class HardwareType
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.HardwareType

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.HardwareType

        Dim helper As New DAOBaseHelper(m_actionClass, "Hardware Type")

        helper.SourceSchema = New CAIRS.Common.Schema.HardwareType

        With helper.Displays
            .InsertUpdate = "HardwareType.List"
            .ListClass = New CAIRS.Common.Display.Keys.HardwareType.DisplayList
        End With

        Return helper
    End Function
End Class
