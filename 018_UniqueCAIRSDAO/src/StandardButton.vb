' Loads everything a standard button's edit screen needs into one ModelState: the standard
' directory record, the subscriber links, switch-specific records and each subscriber's detail.
' LoadRelatedDirectory runs these steps in a fixed order, and LoadNewSubscriber is the shorter
' path used when a subscriber is added. The switch step reads the switch type and hands off to the
' nested DirectoryLoadProps. That class resolves the directory, its number, the set device and the
' switch once, then loads CALTETIX or Cisco records and inserts link rows for records it finds by
' number. The steps share m_UserPrivs, the main model state's HashTable keys and its ModelList,
' which each step appends child model states to.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.Framework.StandardDirectory.Data
Imports Unique.Utilities
Imports Unique.Framework.StandardDirectory.Common
Imports Unique.Framework.StandardDirectory.Model
Imports Unique.DTO
Imports Unique.DTO.Model
Imports Unique.Framework
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.Framework.StandardDirectory.Action
Imports Unique.Framework.StandardDirectory.Display

Partial Public Class StandardButton
    Inherits Unique.CAIRS.DAO.DAOBase

    '''<summary>Provides base functionality for the Standard Button using this class</summary>
    Public Sub New()
        ' Settings is shared so it can build the helper before the base constructor runs; it
        ' reassigns the shared m_actionClass on every construction.
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Shared across all instances and replaced each time Settings runs, so it holds the action
    ''' object from the most recent construction.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.StandardButton

    ''' <summary>
    ''' Sets up the base DAO with the action class, the caption, the StandardButton schema, the
    ''' insert/update display key and the list display class.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.StandardButton
        Dim helper = New DAOBaseHelper(m_actionClass, "Standard Set Button")
        helper.SourceSchema = New Unique.CAIRS.Common.Schema.StandardButton
        helper.Displays.InsertUpdate = "StandardButton.InsertUpdate"


        ' The list display is given as a class instance, while insert/update is given as a display
        ' key string.
        helper.Displays.ListClass = New Unique.CAIRS.Common.Display.Keys.StandardButton.DisplayList


        Return helper
    End Function

    ''' <summary>
    ''' Used when a subscriber is added to a button. It builds the association list for the new
    ''' subscriber, puts it into the model state, optionally loads switch data in AddSubscriber
    ''' mode, and then appends the subscriber master models.
    ''' </summary>
    Friend Sub LoadNewSubscriber(p_modelState As ModelState, p_userPrivs As Privileges)
        ' Stored on the instance because LoadSubscriber and the switch loaders read m_UserPrivs
        ' instead of taking privileges as a parameter; it must be set before either runs.
        m_UserPrivs = p_userPrivs
        Dim setBtnGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim dirGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("StandardDirectoryGUID"))

        Dim subModelState = LoadSubscriber((setBtnGuid))
        ' The SwitchSettingType entry is parsed leniently with TryBoolean; only a true value
        ' triggers the CALTETIX or Cisco load below.
        Dim loadSwitchData = (ConvHelper.TryBoolean(p_modelState.HashTable("SwitchSettingType")))
        ' The association model is built from the button GUID, the directory GUID and the
        ' subscriber state just loaded.
        Dim assocModel = SubscriberDirectoryListModel.LoadNewSubscriber(setBtnGuid, dirGuid, subModelState)
        SubscriberDirectoryListModel.UpdateModelState(p_modelState, assocModel)
        ' The list must be in the model state before this, since the CALTETIX user step reads it
        ' back with GetModel. AddSubscriber skips the CALTETIX address and station loads.
        If loadSwitchData Then LoadRelatedDirectory_SwitchSpecificData(p_modelState, SwitchDataLoadType.AddSubscriber)
        ' Appends each association's master model state to the main ModelList, loading subscriber
        ' details only where an association has none yet.
        SetSubscriberModelList(assocModel, p_modelState)

    End Sub

    ''' <summary>
    ''' Loads related directory data in datasets based on our nice 
    '''  Standard Button GUID and Standard Directory GUID
    ''' </summary>
    Friend Sub LoadRelatedDirectory(p_modelState As ModelState, p_userPrivs As Privileges)
        m_UserPrivs = p_userPrivs

        ' Fills the model state's directory data from the model GUID; the following steps read
        ' from this data.
        Unique.Framework.StandardDirectory.Model.DirectoryDataModel.LoadByModelGuid(p_modelState)

        ' The return value is discarded; the call only casts the StandardSetDevice HashTable
        ' entry, so an entry of the wrong type throws here before any record is loaded.
        DirectoryLoadProps.LoadRelatedDirectory_GetSetDTO(p_modelState)

        ' Adds the StandardDirectory.SELECT model state; the CALTETIX and Cisco loaders then take
        ' the directory from it instead of querying again.
        LoadRelatedDirectory_Standard(p_modelState)

        LoadRelatedDirectory_SubscriberAssoc(p_modelState)

        ' InitialLoad lets the CALTETIX address and station steps run; LoadNewSubscriber passes
        ' AddSubscriber instead.
        LoadRelatedDirectory_SwitchSpecificData(p_modelState, SwitchDataLoadType.InitialLoad)

        LoadRelatedDirectory_Subscriber(p_modelState)

        Dim hits As New HashSet(Of String)
        hits.Add("StandardDirectory")
        hits.Add("StandardDirectorySingleRecord")
        hits.Add("SubscriberMain")
        hits.Add("SubscriberBillingAccountView")

    End Sub

    ''' <summary>
    ''' Gets the switch record through the HashTable "Switch" cache, or queries it by the set
    ''' device's SwitchGUID, and dispatches on its SwitchType cast to the enum.
    ''' </summary>
    Friend Sub LoadRelatedDirectory_SwitchSpecificData(p_modelState As ModelState, loadType As SwitchDataLoadType)
        Dim setEntry = DirectoryLoadProps.LoadRelatedDirectory_GetSwitchDTO(p_modelState)
        Select Case CType(setEntry.SwitchType, Table.Switch.SwitchType)
            Case Table.Switch.SwitchType.CALTETIX_3C : LoadRelatedDirectory_CALTETIX(p_modelState, loadType)
            Case Table.Switch.SwitchType.Unified_Communications_Manager : LoadRelatedDirectory_Cisco(p_modelState, loadType)
            ' Any switch type other than CALTETIX or Cisco ends the load with an exception.
            Case Else : StandardSetDevice.ThrowSwitchTypeNotSupportedException(CType(setEntry.SwitchType, Table.Switch.SwitchType))
        End Select

    End Sub


#Region " Subscriber Assoc methods "

    ''' <summary>
    ''' Lists the subscriber links for the button GUID against the directory data already in the
    ''' model state. For each link it loads that subscriber with a Subscribers.SELECT and hands the
    ''' result to the association model.
    ''' </summary>
    Private Function LoadRelatedDirectory_SubscriberAssoc(p_modelState As ModelState) As SubscriberDirectoryListModel
        'ModelState will have directory data loaded into dataset
        ' DirectoryListModel will basically point back to this dataset
        Dim btnGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        Dim lstModel As SubscriberDirectoryListModel = SubscriberDirectoryListModel.ListByDirectory(btnGuid, p_modelState)
        For Each model As SubscriberDirectoryAssocModel In lstModel.DataList
            Dim subModelState = LoadSubscriber(model.DTO.SubscriberGUID)
            model.UpdateSubscriberData(subModelState)

        Next
        Return lstModel


    End Function

    ''' <summary>
    ''' Builds a Subscribers.SELECT model state keyed by the subscriber GUID, with the same GUID as
    ''' the data-fill sync key. It runs the action under the stored privileges and returns that same
    ''' model state once the action has filled it.
    ''' </summary>
    Private Function LoadSubscriber(subGuid As Guid) As ModelState
        Dim loadSubMS As New ModelState("Subscribers.SELECT")
        loadSubMS.HashTable("GUID") = subGuid
        loadSubMS.HashTable("Metadata_DataFillSyncKey") = subGuid
        DAOEntry.PerformActionIfAllowed(loadSubMS, m_UserPrivs)
        Return loadSubMS
    End Function

    ''' <summary>
    ''' Reads back the association list stored earlier in the model state and appends each
    ''' association's master model state.
    ''' </summary>
    Private Sub LoadRelatedDirectory_Subscriber(p_modelState As ModelState)

        Dim lstAssoc As SubscriberDirectoryListModel = SubscriberDirectoryListModel.GetModel(p_modelState)
        SetSubscriberModelList(lstAssoc, p_modelState)


    End Sub

    Private Sub SetSubscriberModelList(lstAssoc As SubscriberDirectoryListModel, p_modelState As ModelState)
        For Each model As SubscriberDirectoryAssocModel In lstAssoc.DataList
            ' Only associations without a detail model trigger a Subscribers.SELECT, so details
            ' set earlier are not fetched a second time.
            If model.SubscriberDetailModel Is Nothing Then
                Dim subMS = LoadSubscriber(model.SubscriberDTO.GUID)

                model.SubscriberDetailModel = subMS
                ' Inserted at index 0, so the subscriber detail comes first in the association's
                ' own model list, ahead of any switch models added later.
                model.MasterModelState.ModelList.Insert(0, subMS)
            End If
            ' Runs for every association, whether or not a detail load happened, so each
            ' association contributes exactly one master model state.
            p_modelState.ModelList.Add(model.GetMasterModelState())
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Selects the standard directory with the main model state's GUID through the
    ''' StandardDirectory DAO, adds the result to ModelList and attaches schema rules to it.
    ''' </summary>
    Private Function LoadRelatedDirectory_Standard(p_modelState As ModelState) As ModelState
        Dim standardMS = New ModelState(DirectoryLoadProps.LoadRelatedDirectory_StandardSelectActionKey)

        standardMS.HashTable("GUID") = p_modelState.HashTable("GUID")
        standardMS.HashTable("Metadata_DataCaption") = "Standard Directory"
        ' The returned model state goes into ModelList, while the next line reads the DataSet from
        ' standardMS itself, so this depends on the action filling standardMS's HashTable.
        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(standardMS, New StandardDirectory, m_UserPrivs))
        Dim dt = CType(standardMS.HashTable("DataSet"), DataSet).Tables(0)
        ' The rule set is chosen by the name of the first result table, so the select must return
        ' at least one table.
        standardMS.HashTable("Metadata_RuleSet") = Meta.BaseRule.RuleLoader.LoadSchemaRules(dt.TableName)
        Return standardMS
    End Function


#Region " CALTETIX-specific methods "

    ''' <summary>
    ''' DirectoryLoadProps.Load first resolves the shared context (directory, number, set device,
    ''' switch, button GUID); LoadCaltetixData then reads it.
    ''' </summary>
    Private Sub LoadRelatedDirectory_CALTETIX(p_modelState As ModelState, loadType As SwitchDataLoadType)
        Dim props = DirectoryLoadProps.Load(p_modelState, m_UserPrivs, loadType)
        props.LoadCaltetixData()
    End Sub

#End Region

#Region " Cisco-specific methods "

    ''' <summary>
    ''' Same setup as the CALTETIX path; the Cisco loader ignores the load type for its directory
    ''' step.
    ''' </summary>
    Private Sub LoadRelatedDirectory_Cisco(p_modelState As ModelState, loadType As SwitchDataLoadType)
        Dim props = DirectoryLoadProps.Load(p_modelState, m_UserPrivs, loadType)
        props.LoadCiscoData()
    End Sub


#End Region

#Region " Switch Load Model "
    ''' <summary>
    ''' InitialLoad loads the address, station address and existing user links; AddSubscriber skips
    ''' the address and station steps and builds user models for the subscribers being added.
    ''' </summary>
    Friend Enum SwitchDataLoadType
        InitialLoad
        AddSubscriber
    End Enum

    ''' <summary>
    ''' Holds the context for one switch load. Load fills the fields, and the CALTETIX or Cisco
    ''' loader methods then read and update them.
    ''' </summary>
    Private Class DirectoryLoadProps

        ''' <summary>
        ''' Both LoadRelatedDirectory_Standard and ResolveStandardDirectory use this key, so the
        ''' lookup by action key finds the model state the standard step added.
        ''' </summary>
        Public Shared ReadOnly Property LoadRelatedDirectory_StandardSelectActionKey As String
            Get
                Return "StandardDirectory.SELECT"
            End Get
        End Property

        Private Privs As Privileges

        Public Shared Function Load(p_ModelState As ModelState, p_Privs As Privileges, p_loadType As SwitchDataLoadType) As DirectoryLoadProps
            Dim newProps As New DirectoryLoadProps
            newProps.DoLoad(p_ModelState, p_Privs, p_loadType)
            Return newProps
        End Function

        ''' <summary>
        ''' The directory is resolved before the number because the number comes from it.
        ''' GetSwitchDTO may fall back on the set device's SwitchGUID, so the set device entry must
        ''' already be in the HashTable.
        ''' </summary>
        Private Sub DoLoad(p_ModelState As ModelState, p_Privs As Privileges, p_loadType As SwitchDataLoadType)
            Me.Privs = p_Privs
            ModelMain = p_ModelState
            LoadType = p_loadType

            DirDTO = ResolveStandardDirectory(ModelMain)
            NumberInSwitch = ResolveSwitchDirectoryNumber(DirDTO)

            MainDTO = LoadRelatedDirectory_GetSetDTO(ModelMain)
            SwitchDTO = LoadRelatedDirectory_GetSwitchDTO(ModelMain)

            ' Read from the "SetButtonGUID" key, not "GUID"; the station address link is looked up
            ' and created with this value.
            SetButtonGuid = GuidHelper.ObjectToGuid(ModelMain.HashTable("SetButtonGUID"))

        End Sub

        Public ModelMain As ModelState
        Public DirDTO As View.StandardDirectorySingleRecord.DTOBasic
        Public NumberInSwitch As String
        Public MainDTO As Table.StandardSetDevice.DTOBasic
        Public SwitchDTO As Table.Switch.DTOBasic
        Public SetButtonGuid As Guid
        Public LoadType As SwitchDataLoadType

        ''' <summary>
        ''' Prefers the standard directory model state already in ModelList, which the full load
        ''' adds. Otherwise it queries by the StandardDirectoryGUID entry, which LoadNewSubscriber's
        ''' caller supplies. It throws when that GUID is empty or no record matches.
        ''' </summary>
        Private Shared Function ResolveStandardDirectory(p_modelState As ModelState) As View.StandardDirectorySingleRecord.DTOBasic
            Dim standardMS = p_modelState.GetInternalModelStateByActionKey(LoadRelatedDirectory_StandardSelectActionKey)
            If standardMS Is Nothing Then
                Dim stdGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("StandardDirectoryGUID"))
                If stdGuid = Guid.Empty Then Throw New ApplicationException("Unable to resolve standard directory record.")
                Dim stdDto = CommonQuery(Of View.StandardDirectorySingleRecord.DTOBasic).TrySingle(stdGuid)
                If stdDto IsNot Nothing Then
                    Return stdDto
                Else
                    Throw New ApplicationException("Standard directory record does not exist.  Failed to resolve standard directory.")
                End If

            Else
                Dim myDs = CType(standardMS.HashTable("DataSet"), DataSet)
                ' Takes the first row converted from the DataSet; a result with no rows makes
                ' First throw.
                Dim myDto = CoreBase.DTO.Transfer.From.DataSet(Of View.StandardDirectorySingleRecord.DTOBasic)(myDs).First
                Return myDto
            End If

        End Function

        ''' <summary>
        ''' A number plan listing, when linked, takes priority over the directory's own number.
        ''' This is the value matched against CALTETIX address and Cisco directory numbers.
        ''' </summary>
        Private Shared Function ResolveSwitchDirectoryNumber(dirDTO As View.StandardDirectorySingleRecord.DTOBasic) As String
            If dirDTO.NumberPlanListingGUID IsNot Nothing Then
                Return dirDTO.NumberPlanListing
            Else
                Return dirDTO.StandardDirectoryNumber
            End If
        End Function

        ''' <summary>
        ''' A plain cast of the HashTable entry; if the entry is absent it returns Nothing, and
        ''' callers that read GUID or SwitchGUID from it then fail.
        ''' </summary>
        Public Shared Function LoadRelatedDirectory_GetSetDTO(p_modelState As ModelState) As Table.StandardSetDevice.DTOBasic
            Return CType(p_modelState.HashTable("StandardSetDevice"), Table.StandardSetDevice.DTOBasic)
        End Function

        ''' <summary>
        ''' Caches the switch in the HashTable, so the dispatch in
        ''' LoadRelatedDirectory_SwitchSpecificData and the later DoLoad call query it at most once
        ''' per model state.
        ''' </summary>
        Public Shared Function LoadRelatedDirectory_GetSwitchDTO(p_modelState As ModelState) As Table.Switch.DTOBasic
            Dim switchDTO As Table.Switch.DTOBasic = TryCast(p_modelState.HashTable("Switch"), Table.Switch.DTOBasic)
            If switchDTO Is Nothing Then
                Dim setDTO = LoadRelatedDirectory_GetSetDTO(p_modelState)
                switchDTO = CommonQuery(Of Table.Switch.DTOBasic).Single(setDTO.SwitchGUID)
                p_modelState.HashTable("Switch") = switchDTO
            End If
            Return switchDTO
        End Function

#Region " CALTETIX data loader"

        ''' <summary>
        ''' Link row between the standard directory and a CALTETIX address; it is created in
        ''' LoadCaltetixAddressMain when the address was found only by number.
        ''' </summary>
        Public CALTETIXAddressAssoc As Table.StandardDirectoryCALTETIXAddressAssoc.DTOBasic
        ''' <summary>
        ''' Nothing means no CALTETIX address was found on this switch, which switches the address
        ''' and station forms to insert mode.
        ''' </summary>
        Public CaltetixAddressGuid As Guid?
        Public Sub LoadCaltetixData()
            ' The link lookup must run first, since the later steps read CaltetixAddressGuid and
            ' CALTETIXAddressAssoc.
            LoadCaltetixAddressAssoc()
            LoadCaltetixAddressMain()
            LoadCaltetixStationAddress()
            LoadCaltetixUserData()
        End Sub


        Private Sub LoadCaltetixAddressAssoc()
            ' TrySingle returns Nothing when the directory has no link row, and the
            ' null-conditional keeps the GUID Nothing in that case too.
            CALTETIXAddressAssoc = CommonQuery(Of Table.StandardDirectoryCALTETIXAddressAssoc.DTOBasic).TrySingle(DirDTO.GUID, "StandardDirectoryGUID")
            CaltetixAddressGuid = CALTETIXAddressAssoc?.CALTETIXAddressGUID

            If CaltetixAddressGuid Is Nothing Then

                If CALTETIXAddressAssoc IsNot Nothing Then
                    'We have an assoc but we couldn't find the record on the switch.
                    Throw New InformationMessageException("The CALTETIX Address record related to this directory listing has been deleted, either from cairs.net or from the switch.")
                Else

                    ' The same number may exist on several switches, so only an address on
                    ' this switch is taken, the first found. If none matches, CaltetixAddressGuid
                    ' stays Nothing.
                    Dim lstAddy = CommonQuery(Of Table.CALTETIXAddress.DTOBasic).List(NumberInSwitch, "CALTETIX_Address_Number")
                    For Each addy In lstAddy
                        If addy.SwitchGUID = SwitchDTO.GUID Then
                            CaltetixAddressGuid = addy.GUID
                            Exit For
                        End If
                    Next
                End If

            End If

        End Sub

        ''' <summary>
        ''' Runs only on InitialLoad. With no address it opens an insert form; otherwise it selects
        ''' the address and, if the address came from the number search, first stores a new link
        ''' row.
        ''' </summary>
        Private Sub LoadCaltetixAddressMain()
            If LoadType <> SwitchDataLoadType.InitialLoad Then Return
            Dim caltetixAddressMs As New ModelState("CALTETIXAddress.SELECT")
            caltetixAddressMs.HashTable("Metadata_DataCaption") = "3C Address"
            caltetixAddressMs.HashTable("Metadata_RuleSet") = Meta.BaseRule.RuleLoader.LoadSchemaRules("CALTETIXAddress")

            If CaltetixAddressGuid Is Nothing Then
                ' No address found, so the form opens as a new CALTETIX address.
                caltetixAddressMs.ActionKey = "CALTETIXAddress.INSERT.BEGIN"
            Else
                ' An address found by number has no link yet; inserting one here means the next
                ' load takes the link path and skips the number search.
                If CALTETIXAddressAssoc Is Nothing Then
                    CALTETIXAddressAssoc = New Table.StandardDirectoryCALTETIXAddressAssoc.DTOBasic
                    CALTETIXAddressAssoc.GUID = Guid.NewGuid
                    CALTETIXAddressAssoc.CALTETIXAddressGUID = CaltetixAddressGuid.Value
                    CALTETIXAddressAssoc.StandardDirectoryGUID = DirDTO.GUID
                    CALTETIXAddressAssoc.SwitchGUID = SwitchDTO.GUID
                    CommonTableQuery(Of Table.StandardDirectoryCALTETIXAddressAssoc.DTOBasic).Insert(CALTETIXAddressAssoc)
                End If
                caltetixAddressMs.HashTable("GUID") = CaltetixAddressGuid.Value
            End If
            ' Runs the select or insert-begin action through the CALTETIXAddress DAO and appends
            ' the result to the main ModelList.
            Dim caltetixAddModelState = DAOEntry.PerformActionIfAllowed(caltetixAddressMs, New CALTETIXAddress, Privs)
            ModelMain.ModelList.Add(caltetixAddModelState)
        End Sub

        ''' <summary>
        ''' Runs only on InitialLoad. It looks up the button's station address link by SetButtonGuid
        ''' and creates the link when the conditions below hold. It then opens the station address
        ''' form in select or insert mode.
        ''' </summary>
        Private Sub LoadCaltetixStationAddress()
            If LoadType <> SwitchDataLoadType.InitialLoad Then Return
            Dim caltetixStationAddressAssoc = CommonQuery(Of Table.StandardButtonCALTETIXStationAddressAssoc.DTOBasic).TrySingle(SetButtonGuid, "StandardButtonGUID")
            Dim stationAddyMS As New ModelState("CALTETIXStationAddress.SELECT")
            stationAddyMS.HashTable("Metadata_DataCaption") = "3C Station Address"
            stationAddyMS.HashTable("Metadata_RuleSet") = Meta.BaseRule.RuleLoader.LoadSchemaRules("CALTETIXStationAddressAssoc")

            ' Without a button link, one is made only when the set device has an CALTETIX station
            ' and that station has an address record for this CALTETIX address. All three must
            ' exist.
            If caltetixStationAddressAssoc Is Nothing AndAlso CaltetixAddressGuid IsNot Nothing Then
                Dim caltetixStationAssoc = CommonQuery(Of Table.StandardSetCALTETIXStationAssoc.DTOBasic).TrySingle(MainDTO.GUID, "StandardSetDeviceGUID")
                If caltetixStationAssoc IsNot Nothing Then
                    Dim nsaResult = QueryCALTETIXStationAddressAssoc.TryLoadDTO(caltetixStationAssoc.CALTETIXStationGUID, CaltetixAddressGuid.Value)
                    If nsaResult IsNot Nothing Then
                        caltetixStationAddressAssoc = New Table.StandardButtonCALTETIXStationAddressAssoc.DTOBasic
                        caltetixStationAddressAssoc.GUID = Guid.NewGuid
                        caltetixStationAddressAssoc.StandardButtonGUID = SetButtonGuid
                        caltetixStationAddressAssoc.SwitchGUID = SwitchDTO.GUID
                        caltetixStationAddressAssoc.CALTETIXStationAddressGUID = nsaResult.GUID
                        CommonTableQuery(Of Table.StandardButtonCALTETIXStationAddressAssoc.DTOBasic).Insert(caltetixStationAddressAssoc)
                    End If
                End If
            End If

            ' Still Nothing when no link existed and one could not be made, so the form opens as a
            ' new station address.
            If caltetixStationAddressAssoc Is Nothing Then
                stationAddyMS.ActionKey = "CALTETIXStationAddress.INSERT.BEGIN"
            Else
                stationAddyMS.HashTable("GUID") = caltetixStationAddressAssoc.CALTETIXStationAddressGUID
            End If

            Dim caltetixStationAddyModelState = DAOEntry.PerformActionIfAllowed(stationAddyMS, New CALTETIXStationAddress, Privs)
            ModelMain.ModelList.Add(caltetixStationAddyModelState)
        End Sub

        ''' <summary>
        ''' Runs for both load types. One user-address template model state is built and filled
        ''' once, then deep-copied for each user, so every copy gets its own DataTable to receive
        ''' rows and defaults.
        ''' </summary>
        Private Sub LoadCaltetixUserData()
            Dim lstAssoc As SubscriberDirectoryListModel = SubscriberDirectoryListModel.GetModel(ModelMain)
            Dim caltetixUserAssoc As New ModelState("CALTETIXUserAddressAssoc.SELECT")
            caltetixUserAssoc.HashTable("Metadata_DataCaption") = "3C User Address Settings"
            DAOEntry.PerformActionIfAllowed(caltetixUserAssoc, Privs)

            If LoadType = SwitchDataLoadType.AddSubscriber Then
                For Each model As SubscriberDirectoryAssocModel In lstAssoc.DataList
                    Dim userAssocModelState = caltetixUserAssoc.DeepCopy
                    ' A subscriber with no user name stops the whole load, since the CALTETIX user
                    ' is matched by domain name.
                    If String.IsNullOrEmpty(model.UserName) Then Throw New UniqueException("Unable to associate the selected subscriber with a 3C User.  The selected subscriber has no user name, which is required for a 3C User.")

                    Dim caltetixUser = New ModelState("CALTETIXUser.SELECT")
                    caltetixUser.HashTable("Metadata_DataCaption") = "3C User"
                    ' The subscriber's user name is matched against the CALTETIX user domain name;
                    ' with no match the user form opens in insert mode.
                    Dim caltetixUserDTO = CommonQuery(Of Table.CALTETIXUser.DTOBasic).TrySingle(model.UserName, "CALTETIX_User_Domain_Name")
                    If caltetixUserDTO Is Nothing Then
                        caltetixUser.ActionKey = "CALTETIXUser.INSERT.BEGIN"
                    Else
                        caltetixUser.HashTable("GUID") = caltetixUserDTO.GUID
                    End If
                    ' The sync key ties the user form to the subscriber's GUID.
                    caltetixUser.HashTable("Metadata_DataFillSyncKey") = model.DTO.SubscriberGUID
                    DAOEntry.PerformActionIfAllowed(caltetixUser, Privs)

                    'we've got everything right now, if we need a new caltetixUser record just fill it
                    If caltetixUserDTO Is Nothing Then
                        ' For a new CALTETIX user, the sync-with-PDC, licensed and
                        ' licensed-mailbox columns default to True in the form's table.
                        Dim dt = Framework.ModelStateUtil.GetDataTableFromModelState(caltetixUser)

                        Dim userDTO As New Table.CALTETIXUser.DTOBasic
                        Common.Display.Properties.ColumnDefaultValue(dt.Columns("CALTETIX_User_Sync_With_PDC")) = True
                        Common.Display.Properties.ColumnDefaultValue(dt.Columns("CALTETIX_User_Licensed")) = True
                        Common.Display.Properties.ColumnDefaultValue(dt.Columns("CALTETIX_User_Licensed_Mailbox_User")) = True

                    End If

                    model.MasterModelState.ModelList.Add(caltetixUser)

                    ' An existing user-address link is searched only when both the user and the
                    ' address are known; if several match, the first one is loaded into this
                    ' subscriber's copy.
                    If caltetixUserDTO IsNot Nothing AndAlso CaltetixAddressGuid IsNot Nothing Then
                        Dim args = Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
                        args.SearchGroup.AddItemToSearch(Search.Item.NewSearchByGuid(caltetixUserDTO.GUID, "CALTETIXUserGUID"))
                        args.SearchGroup.AddItemToSearch(Search.Item.NewSearchByGuid(CaltetixAddressGuid.Value, "CALTETIXAddressGUID"))
                        Dim addyUsers = CommonQuery(Of Table.CALTETIXUserAddressAssoc.DTOBasic).List(args)
                        If addyUsers.Count > 0 Then AddCaltetixUserAssocDtoToDatasetModelState(userAssocModelState, addyUsers.First)
                    End If

                    ' The address flags (presence, preferred, primary, offer calls) default to
                    ' True in the copy's table, whether or not a link row was loaded.
                    Dim dtAddy As DataTable = Framework.ModelStateUtil.GetDataTableFromModelState(userAssocModelState)
                    Common.Display.Properties.ColumnDefaultValue(dtAddy.Columns("CALTETIX_User_Address_Include_In_Presence")) = True
                    Common.Display.Properties.ColumnDefaultValue(dtAddy.Columns("CALTETIX_User_Address_Is_Preferred_Address")) = True
                    Common.Display.Properties.ColumnDefaultValue(dtAddy.Columns("CALTETIX_User_Address_Is_Primary_Address")) = True
                    Common.Display.Properties.ColumnDefaultValue(dtAddy.Columns("CALTETIX_User_Address_Offer_Calls")) = True

                    model.MasterModelState.ModelList.Add(userAssocModelState)
                Next

            Else
                ' On the initial load with no CALTETIX address there are no user links to show.
                If CaltetixAddressGuid Is Nothing Then Exit Sub

                ' Lists every user linked to this address. Each user is selected, matched to an
                ' existing subscriber association or given a new one, and receives its own copy of
                ' the template holding the link row.
                Dim caltetixAddyUsers = CommonQuery(Of Table.CALTETIXUserAddressAssoc.DTOBasic).List(CaltetixAddressGuid.Value, "CALTETIXAddressGUID")

                If caltetixAddyUsers.Count = 0 Then Exit Sub

                For indx = 0 To caltetixAddyUsers.Count - 1
                    Dim assocCaltetixUserAddy = caltetixAddyUsers(indx)
                    Dim caltetixUser = New ModelState("CALTETIXUser.SELECT")
                    caltetixUser.HashTable("GUID") = assocCaltetixUserAddy.CALTETIXUserGUID
                    DAOEntry.PerformActionIfAllowed(caltetixUser, Privs)

                    Dim assocModel = lstAssoc.FindOrCreateByCaltetixUser(caltetixUser, DirDTO.GUID, assocCaltetixUserAddy)
                    Dim earlyUserModelState = AddCaltetixUserAssocDtoToDatasetModelState(caltetixUserAssoc.DeepCopy(), assocCaltetixUserAddy)
                    assocModel.AddModelStateToMaster(earlyUserModelState)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Sets the model state's GUID to the link's GUID and copies the link DTO into a new row of
        ''' the model state's table. AcceptChanges then marks the row Unchanged, so it counts as
        ''' loaded data rather than a pending insert. The model state passed in is changed in place
        ''' and returned.
        ''' </summary>
        Private Function AddCaltetixUserAssocDtoToDatasetModelState(userAssocModel As ModelState, assocDTO As Table.CALTETIXUserAddressAssoc.DTOBasic) As ModelState
            Dim dt As DataTable
            userAssocModel.HashTable("GUID") = assocDTO.GUID
            dt = Framework.ModelStateUtil.GetDataTableFromModelState(userAssocModel)
            Dim userDtoRow As DataRow = dt.NewRow
            CoreBase.DTO.Transfer.To.DataRow(assocDTO, userDtoRow)
            dt.Rows.Add(userDtoRow)
            dt.AcceptChanges()
            Return userAssocModel
        End Function

#End Region

#Region " Cisco data loader "

        ''' <summary>
        ''' The link lookup must run first because LoadCiscoDirectoryMain reads CiscoDirectoryGuid
        ''' and CiscoDirectoryAssoc.
        ''' </summary>
        Public Sub LoadCiscoData()

            LoadCiscoAddressAssoc()
            LoadCiscoDirectoryMain()

        End Sub


        ''' <summary>
        ''' Link row between the standard directory and a Cisco directory; created in
        ''' LoadCiscoDirectoryMain when the directory was found only by number.
        ''' </summary>
        Public CiscoDirectoryAssoc As Table.StandardDirectoryCiscoDirectoryAssoc.DTOBasic
        Public CiscoDirectoryGuid As Guid?
        Private Sub LoadCiscoAddressAssoc()
            ' Same three outcomes as the CALTETIX address lookup: use the link, throw if the link
            ' has no directory GUID, or search by number.
            CiscoDirectoryAssoc = CommonQuery(Of Table.StandardDirectoryCiscoDirectoryAssoc.DTOBasic).TrySingle(DirDTO.GUID, "StandardDirectoryGUID")
            CiscoDirectoryGuid = CiscoDirectoryAssoc?.CiscoDirectoryGuid

            If CiscoDirectoryGuid Is Nothing Then
                If CiscoDirectoryAssoc IsNot Nothing Then
                    'We have an assoc but we couldn't find the record on the switch.
                    Throw New InformationMessageException("The CUCM Directory record related to this directory listing has been deleted, either from cairs.net or from the switch.")
                Else
                    ' Only a Cisco directory on this switch is taken, the first whose SwitchGUID
                    ' matches; otherwise CiscoDirectoryGuid stays Nothing.
                    Dim switchDirDTOs = CommonQuery(Of Table.CiscoDirectory.DTOBasic).List(NumberInSwitch, "Directory_Number")
                    For Each dto As Table.CiscoDirectory.DTOBasic In switchDirDTOs
                        If dto.SwitchGUID = SwitchDTO.GUID Then
                            CiscoDirectoryGuid = dto.GUID
                            Exit For
                        End If
                    Next
                End If

            End If
        End Sub

        ''' <summary>
        ''' Unlike the CALTETIX steps, this has no load type check, so it also runs when a subscriber
        ''' is added.
        ''' </summary>
        Private Sub LoadCiscoDirectoryMain()
            'Load Cisco directory data
            Dim csDirMs As New ModelState("CiscoDirectory.SELECT")
            csDirMs.HashTable("Metadata_DataCaption") = "Cisco Directory"
            csDirMs.HashTable("Metadata_RuleSet") = Meta.BaseRule.RuleLoader.LoadSchemaRules("CiscoDirectory")

            ' With no Cisco directory the form opens as an insert; otherwise the directory is
            ' selected, and a link row is stored first if it was found by number, as on the
            ' CALTETIX path.
            If CiscoDirectoryGuid Is Nothing Then
                csDirMs.ActionKey = "CiscoDirectory.INSERT.BEGIN"
            Else
                If CiscoDirectoryAssoc Is Nothing Then
                    CiscoDirectoryAssoc = New Table.StandardDirectoryCiscoDirectoryAssoc.DTOBasic
                    CiscoDirectoryAssoc.GUID = Guid.NewGuid
                    CiscoDirectoryAssoc.CiscoDirectoryGuid = CiscoDirectoryGuid.Value
                    CiscoDirectoryAssoc.StandardDirectoryGUID = DirDTO.GUID
                    CiscoDirectoryAssoc.SwitchGUID = SwitchDTO.GUID
                    CommonTableQuery(Of Table.StandardDirectoryCiscoDirectoryAssoc.DTOBasic).Insert(CiscoDirectoryAssoc)
                End If
                csDirMs.HashTable("GUID") = CiscoDirectoryGuid.Value
            End If

            ' Runs the action through the CiscoDirectory DAO and appends the result to the main
            ' ModelList.
            Dim ciscoDirModelState = DAOEntry.PerformActionIfAllowed(csDirMs, New CiscoDirectory, Privs)
            ModelMain.ModelList.Add(ciscoDirModelState)
        End Sub

#End Region

    End Class
#End Region


End Class
