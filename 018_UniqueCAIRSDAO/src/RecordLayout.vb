' Handles global custom report layouts kept as system metadata rather than in a schema-backed
' table, so no source schema is set. Insert merges a metadata JSON storage object taken from the
' model state into the Setup_Global_Custom_Report category. Delete reads a GUID string from the
' same "CustomDTOValue" key, loads the single matching metadata record and deletes it through a
' general DAO manager. Custom action keys are passed straight to the base class.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Keys.SystemMetadataMain
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.SystemMetadataMain
Imports Unique.Meta.Util
Imports Unique.Utilities

Public Class RecordLayout
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.RecordLayout

    Public Sub New()
        MyBase.New(Settings)
    End Sub

#Region " Data Function "

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.RecordLayout()

        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Global Custom Report")
        helper.Displays.ListClass = New DisplayListReport
        Return helper

    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Dim thisActionKey As String
        thisActionKey = p_modelState.ActionKey

        MyBase.ManageCustomActionKey(p_modelState)
    End Sub

#End Region

    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        ' False is passed as the fallback used when "JSONCustom" is absent from the model state or
        ' cannot be read as a boolean.
        Dim jsonCustom = ConvHelper.TryBoolean(p_modelState.HashTable.Item("JSONCustom"), False)

        ' DirectCast needs the entry to be a MetaJSONStorage; any other type throws an
        ' InvalidCastException.
        Dim mjs = DirectCast(p_modelState.HashTable.Item("CustomDTOValue"), Unique.Meta.Util.MetaJSONStorage)
        MetaDB.MergeSingleWithAssociation(mjs, jsonCustom, Unique.Meta.Def.SystemMetadataCategory.Setup_Global_Custom_Report)

    End Sub

    Protected Overrides Sub DoDelete(p_ModelState As ModelState)
        ' For delete, "CustomDTOValue" holds a GUID string rather than the storage object that
        ' DoInsert expects, so the content of the key depends on the action.
        Dim strGUID = StringManip.ObjectToString(p_ModelState.HashTable.Item("CustomDTOValue"))
        Dim mjs As Unique.DTO.Table.SystemMetadataMain.DTOBasic = MetaDB.LoadSingle(Unique.Meta.Def.SystemMetadataCategory.Setup_Global_Custom_Report, strGUID)
        DAOFactory.CreateGeneralDAOManager().ExecutionManager.Delete(mjs)
    End Sub

End Class
