' Configures the cell phone type DAO through a shared Settings function that must run before the
' base constructor, supplying schema, action class, display names and list display class.
Imports Unique.CAIRS.Common.Display.Keys.CellPhoneType
Imports Unique.CoreBase
Imports Unique.CoreBase.DTO
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Public Class CellPhoneType : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.CellPhoneType

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.CellPhoneType
        Dim rVal As New DAOBaseHelper(m_actionClass, "Cell Phone Type")
        rVal.SourceSchema = New Common.Schema.CellPhoneType
        rVal.Displays.InsertUpdate = "CellPhoneType.InsertUpdate"
        rVal.Displays.ListClass = New Common.Display.Keys.CellPhoneType.DisplayList
        Return rVal
    End Function

End Class
