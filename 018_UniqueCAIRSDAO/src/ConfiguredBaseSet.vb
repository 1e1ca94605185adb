' Data-access object for configured base sets, with all behaviour inherited from DAOBase. The
' shared Settings function builds the helper passed to the base constructor: the action class, the
' name "Configured Base Set", the ConfiguredBaseSet view as source schema, the insert/update
' display key and the list display class.
Imports Unique.CAIRS.Common.Display.Keys
Imports Ucc = Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common

Public Class ConfiguredBaseSet : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.ConfiguredBaseSet

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.ConfiguredBaseSet()
        Dim ret As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Configured Base Set")

        ret.SourceSchema = New Common.Schema.View.ConfiguredBaseSet()
        ret.Displays.InsertUpdate = "ConfiguredBaseSet.InsertUpdate"
        ret.Displays.ListClass = New Common.Display.Keys.ConfiguredBaseSet.DisplayList()

        Return ret
    End Function
End Class
