' Sets up manufacturer data access by building a settings helper with a manufacturer action, a
' schema and named insert/update and list displays, then passing it to the base class.
Option Strict On
Option Explicit On
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common
Public Class Manufacturer
    Inherits DAOBase

    #Region "INIT"

        Public Sub New()
            ' GetSettings must be Shared because it runs inside the MyBase.New call, before this
            ' instance exists.
            MyBase.New(GetSettings)
        End Sub

        Private Shared Function GetSettings() As DAOBaseHelper

            Dim Settings As DAOBaseHelper = New DAOBase.DAOBaseHelper(New Unique.CAIRS.Common.Actions.Manufacturer, "Manufacturer")

            Settings.SourceSchema = New CAIRS.Common.Schema.Manufacturer
            Settings.Displays.InsertUpdate = "Manufacturer.InsertUpdate"
            Settings.Displays.List = "Manufacturer.List"

            Return Settings
        End Function
    #End Region

End Class
