Imports Unique.CAIRS.Common

''' <summary>
''' Set management: a phone set handled as one record, its SetMain row together with the buttons,
''' directory lines, line properties, template, features and group members the set device screen
''' shows. A select gathers all of them through DataLoader.SetManagement.SetLoader; list, insert,
''' update and delete run through DAOBase on the SetManagement displays over the SetMain table.
''' Keys this class and SetMain do not handle go to DAOBase.
''' </summary>
Public Class SetManagement
    Inherits SetMain

    Public Sub New()
        MyBase.New(SetManagementSettings)
    End Sub

    ''' <summary>
    ''' As SetMain's settings, with the SetManagement action class and displays.
    ''' </summary>
    Private Shared Function SetManagementSettings() As DAOBaseHelper
        Dim setts As New DAOBaseHelper(New Actions.SetManagement, "SetManagement")
        setts.SourceSchema = New Schema.SetMain
        setts.AssignmentGUIDFieldName = Schema.Assignment.Fields.SetGUID.ToString
        setts.BilledAssignmentAssocSchema = New Schema.BilledAssignmentSetMainAssoc
        setts.UseBilledAssignmentSchemaForDeleteOnly = True
        setts.Displays.InsertUpdate = Display.Keys.SetManagement.InsertUpdate
        setts.Displays.List = Display.Keys.SetManagement.List
        Return setts
    End Function

    ''' <summary>
    ''' The keys of Actions.SetManagement beyond the basic ones; any other key goes to SetMain.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case Actions.SetManagement.GetConfigurationType
                DoGetConfigurationType(p_modelState)
            Case Actions.SetManagement.GetSetManagementList
                DoGetSetManagementList(p_modelState)
            Case Actions.SetManagement.GetButtonsBySetGUID
                DoGetButtonsBySetGUID(p_modelState)
            Case Actions.SetManagement.GetConnectivityBySetGUID
                Connectivity.GetConnectivityByRecordInModel(p_modelState, m_UserPrivs, Schema.Assignment.Fields.SetGUID)
            Case Actions.SetManagement.GetButtonNumberFromDirLine
                DoGetButtonNumberFromDirLine(p_modelState)
            Case Actions.SetManagement.GetScriptParams
                DoGetScriptParams(p_modelState)
            Case Actions.SetManagement.ListCallPickupGroup
                DoList(p_modelState, New Display.Keys.ConfiguredSetByCallPickupGroup.DisplayList, True)
            Case Actions.SetManagement.ListSimpleMisc
                DoList(p_modelState, New Display.Keys.SetManagement.DisplayListSimpleMisc, True)
            Case Actions.SetManagement.GetUnassignedSets
                DoGetUnassignedSets(p_modelState)
            Case Actions.SetManagement.InsertBeginImport
                DoInsertBeginImport(p_modelState)
            Case Actions.SetManagement.InsertImport
                DoInsertImport(p_modelState, False)
            Case Actions.SetManagement.InsertImportSharedPort
                DoInsertImport(p_modelState, True)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Needs the set's GUID under "GUID". Puts the whole set (every table SetLoader reads) into the
    ''' model state's "DataSet", with the set's assignment properties.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim setMainGuid As Guid = New Guid(p_modelState.HashTable("GUID").ToString)
        Using loader As New DataLoader.SetManagement.SetLoader(Me)
            p_modelState.HashTable("DataSet") = loader.LoadSet(setMainGuid).HashTable("DataSet")
        End Using
        DoSelect_AddAssignmentPropertiesToModelState(p_modelState, setMainGuid)
    End Sub

    ''' <summary>
    ''' The shape of a set with no rows: an empty table for each table a select returns (set,
    ''' buttons, directory lines and their properties, button features, BFTN, call pickup,
    ''' intercom and ACD members), for building a new set.
    ''' </summary>
    Public Shared Function GetEmptyDataSet() As DataSet
        Dim ds As New DataSet
        Dim schemas As Utilities.IClsDataDefinition() = {New Schema.SetMain, New Schema.SetButton, New Schema.DirectoryLine,
                                                         New Schema.DirectoryLineProperties, New Schema.View.SetButtonFeaturesDetailed,
                                                         New Schema.SetButtonBFTN, New Schema.CallPickUpGroupMember,
                                                         New Schema.IntercomGroupMember, New Schema.AutomaticCallDistributionMember}
        For Each sch As Utilities.IClsDataDefinition In schemas
            ds.Tables.Add(Schema.Helpers.Utility.GetDataTableFromSchema(sch))
        Next
        Return ds
    End Function

End Class
