' Provides data access for BFTN set buttons. Settings configures action keys, displays, schema and
' a parent GUID field taken from one action instance.
Imports Unique.CoreBase
Public Class SetButtonBFTN
    Inherits DAOBase
    ''' <summary>
    ''' This shared field is replaced every time an instance is constructed, because Settings runs
    ''' before each base constructor.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.SetButtonBFTN
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.SetButtonBFTN
        Dim ret As New DAOBaseHelper(m_actionClass, "SetButtonBFTN")
        ' The parent link field and the list display both come from the same action instance, so
        ' they stay consistent.
        ret.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        ret.SourceSchema = New Common.Schema.SetButtonBFTN
        ret.Actions.SelectKey = "SetButtonBFTN.SELECT"
        ret.Actions.InsertKey = "SetButtonBFTN.INSERT"
        ret.Actions.DeleteKey = "SetButtonBFTN.DELETE"
        ret.Actions.UpdateKey = "SetButtonBFTN.UPDATE"
        ret.Actions.ListKey = "SetButtonBFTN.LIST"
        ret.Actions.InsertBeginKey = "SetButtonBFTN.INSERT.BEGIN"
        ret.Displays.InsertUpdate = "SetButtonBFTN.InsertUpdate"
        ret.Displays.ListClass = m_actionClass.DisplayList
        Return ret
    End Function
End Class
