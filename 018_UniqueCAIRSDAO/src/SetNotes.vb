Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Display
Imports Unique.CoreBase.DAO

''' <summary>
''' Performs standard actions on SetNotes
''' </summary>
''' <remarks>SetNotes table</remarks>
Public Class SetNotes
    Inherits Unique.CAIRS.DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.SetNotes

    '''<summary>Provides base functionality for the SetNotes using this class</summary>
    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        ' Settings runs inside every constructor call, so the shared action class is replaced
        ' each time an instance is built.
        m_actionClass = New Unique.CAIRS.Common.Actions.SetNotes
        Dim helper = New DAOBaseHelper(m_actionClass, "Set Notes")
        Dim myScheam As New Unique.CAIRS.Common.Schema.SetNotes
        ' Notes are tied to their configuration set through the SetMainGUID field, which
        ' serves as the parent key.
        helper.ParentGuidFieldName = myScheam.Fn(Unique.CAIRS.Common.Schema.SetNotes.Fields.SetMainGUID, False)
        helper.SourceSchema = myScheam
        helper.Displays.InsertUpdate = "SetNotes.InsertUpdate"
        helper.Displays.List = "SetNotes.List"


        Return helper
    End Function

End Class
