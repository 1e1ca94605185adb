' Data access for automatic call distribution members, configured through a DAOBaseHelper built on
' each construction and extended with two custom action keys. ManageCustomActionKey sends the
' directory-line lookup and the configured-set insert-begin to private handlers and passes every
' other key to the base. Delete and update set the base's transaction and connection from the
' model state before handing off to the base.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class AutomaticCallDistributionMember : Inherits DAOBase
    ''' <summary>
    ''' Shared across instances and replaced by Settings on every construction; its DisplayList
    ''' supplies both the parent GUID field name and the list display class.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.AutomaticCallDistributionMember

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.AutomaticCallDistributionMember
        Dim result As New DAOBaseHelper(m_actionClass, "")
        result.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        result.SourceSchema = New Common.Schema.AutomaticCallDistributionMember
        result.Displays.InsertUpdate = "AutomaticCallDistributionMember.InsertUpdate"
        result.Displays.ListClass = m_actionClass.DisplayList
        Return result
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "AutomaticCallDistributionMember.SELECT.GetAcdByDirectoryLineTable"
                Do_GetAcdByDirectoryLineTable(p_modelState)
            Case "AutomaticCallDistributionMember.INSERT.BEGIN.GetAcdInsertBegin"
                Do_GetAcdInsertBegin(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    Private Sub Do_GetAcdInsertBegin(p_modelState As ModelState)
        ' Points the insert/update display at the configured-set variant before the base
        ' insert-begin runs; the assignment is not reverted afterwards.
        m_settings.Displays.InsertUpdate = "AutomaticCallDistributionMember.ConfiguredSet.InsertUpdate"
        MyBase.DoInsertBegin(p_modelState)
    End Sub
    Private Sub Do_GetAcdByDirectoryLineTable(p_modelState As ModelState)
        ' The caller must put a DataSet under "DataSet"; its "DirectoryLine" table supplies the
        ' GUIDs to match, and the same DataSet is passed on to the display builder.
        If Not p_modelState.HashTable.Contains("DataSet") Then Throw New ArgumentNullException("DataSet is a required field")
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        ' A DataSet without a "DirectoryLine" table gives Nothing here, and the loop below then
        ' fails on its Rows.
        Dim dtDirLines As DataTable = ds.Tables("DirectoryLine")
        Dim actionParameterSchema As Common.Schema.AutomaticCallDistributionMember = m_settings.SourceSchema
        Dim searchGroup As New Search.Group
        searchGroup.AddOperator(Search.SearchOperator.Or)

        ' Adds one equality item per directory line, joined by OR: rows with GUIDs g1 and g2 give
        ' DirectoryLineGuid = g1 OR DirectoryLineGuid = g2.
        For Each row As DataRow In dtDirLines.Rows
            searchGroup.AddItemToSearch(New Search.Item(actionParameterSchema.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.DirectoryLineGuid), "=", row("GUID"), DbType.Guid))
        Next


        Dim displayBuilder As New DisplayBuilderHelper
        displayBuilder.BuildDisplayDataByUserPrivileges("AutomaticCallDistributionMember.ConfiguredSet.InsertUpdate", Me.m_UserPrivs, searchGroup, Nothing, Nothing, ds, p_modelState)
    End Sub
    Protected Overrides Sub DoDelete(p_ModelState As ModelState)
        ' Sets the base's Transaction and Connection from the model state before the base delete
        ' runs; DoUpdate below does the same before updating.
        Transaction = p_ModelState.HashTable("DBTransaction")
        Connection = p_ModelState.HashTable("DBConnection")
        MyBase.DoDelete(p_ModelState)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub
End Class
