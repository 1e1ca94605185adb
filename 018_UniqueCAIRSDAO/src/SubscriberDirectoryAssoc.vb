' Gives subscriber-directory associations the standard DAOBase behavior, configured with their
' schema and displays, and changes only how an insert begins.
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.Framework.DAO
Imports Unique.Utilities
Imports Unique.CoreBase
Public Class SubscriberDirExtensionAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim retSettings As New DAOBase.DAOBaseHelper(New Common.Actions.SubscriberDirExtensionAssoc, "SubscriberDirectoryAssoc")
        retSettings.SourceSchema = New Common.Schema.SubscriberDirectoryAssoc
        retSettings.Displays.InsertUpdate = "SubscriberDirectoryAssoc.InsertUpdate"
        retSettings.Displays.List = "SubscriberDirectoryAssoc.List"
        Return retSettings

    End Function

    ''' <summary>
    ''' Appends copies of the DirectoryLineProperties InsertUpdate tables to the DataSet already
    ''' under "DataSet", which must exist. Copies are needed because each table still belongs to
    ''' retDS, and the base DoInsertBegin is not called.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim display As New DisplayBuilderHelper
        Dim retDS As DataSet = display.BuildDisplaySchemaByUserPrivileges(p_modelState, "DirectoryLineProperties.InsertUpdate", Me.m_UserPrivs)
        For Each t As DataTable In retDS.Tables
            ds.Tables.Add(t.Copy)
        Next
    End Sub

End Class
