' Data access for intercom group members on DAOBase, which is driven by the action keys and
' display names set up in Settings. Standard select, insert, update, delete and list requests run
' through the base class. The overrides take the database transaction and connection from the
' model state, swap in a view schema for listing, and limit drop-down data by a switch GUID. One
' custom action key loads member data for set buttons already in the caller's DataSet and merges
' the resulting tables into it.
Imports Unique.Cairs
Imports Unique.Utilities
Imports Unique.Utilities.DAO

Public Class IntercomGroupMember : Inherits Unique.CAIRS.DAO.DAOBase

#Region "Constructors..."

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Stores the caller's privileges in m_UserPrivs, which the display builders below pass on; the
    ''' parameterless constructor does not set it.
    ''' </summary>
    Public Sub New(ByVal privileges As Unique.CAIRS.Common.Privileges)
        MyBase.New(Settings)
        m_UserPrivs = privileges
    End Sub

#End Region

#Region "Settings..."

    ''' <summary>
    ''' Both constructors call this, so each instance gets a freshly built settings object;
    ''' ParentGuidFieldName ties member rows to their intercom group.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper("Intercom Group Member", DAOBaseHelper.Options.None)
        result.ParentGuidFieldName = Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID.ToString
        result.SourceSchema = New Common.Schema.IntercomGroupMember
        With result.Actions
            .SelectKey = "IntercomGroupMember.SELECT"
            .InsertKey = "IntercomGroupMember.INSERT"
            .DeleteKey = "IntercomGroupMember.DELETE"
            .UpdateKey = "IntercomGroupMember.UPDATE"
            .ListKey = "IntercomGroupMember.LIST"
            .InsertBeginKey = "IntercomGroupMember.INSERT.BEGIN"
        End With
        With result.Displays
            .InsertUpdate = "IntercomGroupMember.InsertUpdate"
            .List = "IntercomGroupMember.List"
        End With
        result.SkipRecordLockOnSelect = True
        Return result
    End Function

#End Region

#Region "Base Class Overrides..."

    ''' <summary>
    ''' Only the set-button select key is handled here and every other key goes to the base, so a
    ''' new custom key needs its own Case before Case Else.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        With p_modelState
            Select Case .ActionKey
                Case "IntercomGroupMember.SELECT.ByButton"
                    DoSelectByNumber(p_modelState)
                Case Else
                    MyBase.ManageCustomActionKey(p_modelState)
            End Select
        End With
    End Sub

#Region "Do"

    ''' <summary>
    ''' Expects a DataSet with a SetButton table under the DataSet entry; each button's GUID becomes
    ''' an OR'd equality test on SetButtonGUID, so members of any listed button match, while gp
    ''' carries Ambiguous_GUID separately.
    ''' </summary>
    Private Sub DoSelectByNumber(ByVal modState As ModelState)

        Dim workingDs As DataSet = DirectCast(modState.HashTable("DataSet"), DataSet)
        Dim gp1 = New Search.Group(Search.SearchOperator.[OR])
        For Each row As DataRow In workingDs.Tables("SetButton").Rows
            gp1.AddItemToSearch(New Search.Item(Common.Schema.IntercomGroupMember.Fields.SetButtonGUID.ToString, "=", row(Common.Schema.SetButton.Fields.GUID.ToString), DbType.Guid))
        Next


        Dim aBuilder = New DisplayBuilderHelper
        Dim gp = New Search.Group()
        gp.AmbiguousParentSearchGuid = modState.HashTable("Ambiguous_GUID")
        Dim newDs As DataSet = aBuilder.BuildDisplayDataByUserPrivileges("IntercomGroupMember.InsertUpdate", Me.m_UserPrivs,
                                                                         gp1, Nothing, gp, Nothing,
                                                                         modState, Nothing, Nothing)
        ' Each table is copied because an ADO.NET DataTable can belong to only one DataSet; the
        ' copies keep their names, so a name already present in workingDs makes Add throw.
        For Each table As DataTable In newDs.Tables
            workingDs.Tables.Add(table.Copy)
        Next

    End Sub


#End Region

#End Region

#Region "List"

    ''' <summary>
    ''' Lists from the member view rather than the table, filtering on the view's group GUID and
    ''' sorting by directory number; these assignments replace on m_settings the values Settings put
    ''' there.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        m_settings.ParentGuidFieldName = Common.Schema.View.IntercomGroupMemberView.Fields.IntercomGroupGUID.ToString
        m_settings.SourceSchema = New Common.Schema.View.IntercomGroupMemberView
        m_settings.PrimarySortField = Common.Schema.View.IntercomGroupMemberView.Fields.Directory_Number.ToString

        MyBase.DoList(p_modelState)
    End Sub

#Region "Select"

    ''' <summary>
    ''' The GUID entry is parsed from its string form, and Parent_GUID is passed as the switch GUID
    ''' that filters the drop-down lists.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        Dim paramGuid As Guid = New Guid(p_modelState.HashTable("GUID").ToString)
        Dim parentGuid As Guid = p_modelState.HashTable("Parent_GUID")
        Dim aBuilder = New DisplayBuilderHelper
        Dim newDs As DataSet = aBuilder.BuildDisplayDataByUserPrivileges(m_settings.Displays.InsertUpdate, m_UserPrivs,
                                                                         paramGuid, "GUID",
                                                                         BuildDropDownSearchGroup(parentGuid),
                                                                         Nothing, Nothing)

        p_modelState.HashTable("DataSet") = newDs
    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Builds the empty insert form schema, with drop-downs filtered by the switch GUID in
    ''' Parent_GUID, and returns it under the DataSet entry.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)


        Dim aBuilder As New DisplayBuilderHelper
        Dim parentGUID As Guid = p_modelState.HashTable("Parent_GUID")

        Dim resultDs As DataSet = aBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState,
                                                                              m_settings.Displays.InsertUpdate,
                                                                              Me.m_UserPrivs,
                                                                              BuildDropDownSearchGroup(
                                                                                  parentGUID))
        p_modelState.HashTable("DataSet") = resultDs

    End Sub

    ''' <summary>
    ''' Takes the caller's transaction and connection before calling the base, so the insert runs
    ''' inside the caller's unit of work; Delete and Update below do the same.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)

        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoInsert(p_modelState)
    End Sub

#End Region

#Region "Delete"

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
        Transaction = p_ModelState.HashTable("DBTransaction")
        Connection = p_ModelState.HashTable("DBConnection")
        MyBase.DoDelete(p_ModelState)
    End Sub

#End Region

#Region "Update"

    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

#End Region

#End Region

#Region "Support..."

    ''' <summary>
    ''' One-item filter on the intercom group's SwitchGUID field, qualified with the DirectoryLine
    ''' table name.
    ''' </summary>
    Private Function BuildDropDownSearchGroup(ByVal switchGUID As Guid) As Search.Group

        Dim dirDao As New Common.Schema.DirectoryLine
        Dim drpDownSg As New Search.Group()
        Dim switchGuidSi As New Search.Item(Common.Schema.IntercomGroup.Fields.SwitchGUID.ToString, "=", switchGUID,
                                            DbType.Guid, dirDao.TableName)
        drpDownSg.Items.Add(switchGuidSi)
        Return drpDownSg
    End Function

    ''' <summary>
    ''' Fills the InsertUpdate display's drop-down lists into ds, passing the switch GUID as the
    ''' ambiguous parent search GUID.
    ''' </summary>
    Public Sub GetDropDowns(ByVal ds As DataSet, ByVal switchGuid As Guid, ByVal p_modelState As ModelState)
        Dim DAO As New Common.Schema.IntercomGroupMember
        Dim dropDownBuilder As New DropDowns(ds, DAO.TableName, m_UserPrivs, p_modelState)
        Dim gp = New Search.Group()
        gp.AmbiguousParentSearchGuid = switchGuid

        dropDownBuilder.BuildDropDown("IntercomGroupMember.InsertUpdate", DAO, Nothing, gp, p_modelState, Nothing, False)
    End Sub

#End Region
End Class
