Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

''' <summary>
''' This class has been created in order to de-obfuscate and break out a monolithic stored procedure.
''' The previous logic here was convoluted and hard to test.  The thought behind this 
''' was to try and keep similar code back to back, both for the CAIRS records, and for the NOT IN CAIRS
''' records.  When this was interspersed though, it became hard to understand what was going on, and there was some odd 
''' redundant code as well.  This code will separate out the NOT IN CAIRS processing into its own file to make it
''' easier to understand the logic and maintain it.
''' 
''' Also, the logic here in how records are added to the dataset should be made consistent with some kind of shared
''' method, but for now all the artifacts are added differently.  Some check if the guid != Guid.Empty,
''' some check differently (record = DBNULL)  etc.
''' 
''' </summary>
''' <remarks></remarks>
Friend Class SetSync_NotInCAIRS

    Private m_base As DAOBase
    ''
    ''' --------------------------------------------------------------------------------------------------------------------------------------------------- '''
    '''  That tables GUID and its associated Switch GUID constitute a unique record 
    ''' --------------------------------------------------------------------------------------------------------------------------------------------------- '''
    Private m_schSetMain As New Common.Schema.SetMain
    Private m_schSetButton As New Common.Schema.SetButton
    Private m_schDirLine As New Common.Schema.DirectoryLine
    Private m_schDirLineProps As New Common.Schema.DirectoryLineProperties
    Private m_schFeatures As New View.SetButtonFeaturesDetailed
    Private m_schSetButtonBFTN As New Common.Schema.SetButtonBFTN

    Private m_schCpu As New Common.Schema.CallPickUpGroupMember
    Private m_schIntercom As New Common.Schema.IntercomGroupMember
    Private m_schAcd As New Common.Schema.AutomaticCallDistributionMember

    Private m_schAssignAvaya As New Common.Schema.Assignment
    Private m_schBuildingAvaya As New Common.Schema.Building
    Private m_schCrossConnAvaya As New CrossConnect
    Private m_schCrossJackAvaya As New CrossJack

    '''Keep some of the initial values for insert/updating the SetMain table and child tables
    Private m_setTypeGuid As Guid
    Private m_switchGuid As Guid
    Private m_switchType As Integer
    Private m_buttonNumeber As Integer ''''THIS MAY BE BLANK?!? How do we handle then?  

    Private m_buttonNumber As Integer
    Private m_buttonType As Unique.DTO.Table.SetTypeButton.ButtonType
    Private m_buttonChannel As Integer

    ''' <summary>
    ''' Per-record state. GetInitialValues reloads it at the start of each DoNotInCAIRS call, so
    ''' one instance must handle only one record at a time.
    ''' </summary>
    Private m_setGUID As Guid
    Private m_portGUID As Guid
    Private m_btnGUID As Guid
    Private m_CrossConnAvayaGUID As Guid  'This is for ACD and also Avaya CrossConnect
    Private m_AssignAvayaGUID As Guid 'Only for Avaya CrossConnect
    Private m_BuildingAvayaGUID As Guid
    Private m_FloorAvaya As String
    Private m_RoomAvaya As String
    Private m_JackAvaya As String

    Private m_primaryKey As Integer
    Private m_setRecord As DataSet
    Private m_setManag As SetManagement
    Private m_setManagMs As ModelState
    Private m_flds As DBFieldCollection
    Private m_newPrimaryNumberButton As String

    Private m_featureType As Integer
    Private m_primExtension As String

    Friend Sub New(ByVal p_base As DAOBase)

        m_base = p_base
        m_setManag = New SetManagement
        Dim mydDtoFields As New View.ConfiguredSetButtonDetails
        ' This field map from the ConfiguredSetButtonDetails view drives every copy loop in
        ' this class.
        m_flds = mydDtoFields.ViewFields

    End Sub

    Friend Sub DoNotInCAIRS(ByVal SyncSharedProcs As SetSync_SharedProcs, _
                            ByVal record As DataRow, _
                            ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands, _
                            ByVal featureList As SwitchFeaturesDetailed.FeatureLookup, _
                            ByVal serviceLog As Unique.CAIRS.Common.Helpers.DAOCore.Log.ServiceLogHelper, _
                            ByVal setLoader As Unique.CAIRS.DAO.DataLoader.SetManagement.SetLoader)

        ' One stopwatch is reset between steps. Each step's milliseconds are appended to a
        ' single debug message, for example "New Record. Load Initial: 12, Load Set
        ' Management: 40".
        Dim sw As New Stopwatch
        Dim time As Long
        Dim timeMessage As String = ""
        sw.Start()

        GetInitialValues(record, mySyncCommands)

        ''Get Primary Key Number
        SyncSharedProcs.SetType = m_setTypeGuid
        SyncSharedProcs.SwitchType = m_switchType
        ' SetType and SwitchType must be assigned before GetPrimaryKey runs.
        SyncSharedProcs.GetPrimaryKey(mySyncCommands)
        m_primaryKey = SyncSharedProcs.PrimaryKey

        ''' The New Primary Number Button thing is NOT IN CAIRS
        m_newPrimaryNumberButton = record(Common.Schema.SetMain.Fields.NewPrimaryNumber.ToString).ToString
        ' For switch type 2 a non-empty NewPrimaryNumber replaces the looked-up primary key.
        ' CInt throws if that text is not numeric.
        If m_newPrimaryNumberButton <> "" AndAlso m_switchType = 2 Then
            m_primaryKey = CInt(m_newPrimaryNumberButton)
        End If

        ''Determine if a set was found in CAIRS
        GetSetMainGUID(mySyncCommands)

        sw.Stop()
        time = sw.ElapsedMilliseconds
        ' An empty set GUID at this point means the set does not exist yet and will be
        ' inserted.
        If (m_setGUID = Guid.Empty) Then
            timeMessage = "New Record. Load Initial: " & time
        Else
            timeMessage = "Update Record. Load Initial: " & time
        End If
        sw.Reset()
        'Load the SetManagement record into a dataset so we can do what we need to do with the set
        sw.Start()
        GetNewOrExistingSetMainRec(setLoader)

        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Load Set Management: " & time
        'If the set did not exist then set up new set information in the catch file

        'If the set was found then update the catch file and set so they match
        sw.Reset()
        sw.Start()
        PrepSetMainAndUpdate(record)

        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Update SetMain: " & time
        sw.Reset()

        'See if the current number of the record can be determined from the record structure
        sw.Start()
        SyncSharedProcs.PortGUID = m_portGUID
        SyncSharedProcs.SwitchGUID = m_switchGuid
        ' PortGUID and SwitchGUID must be set before GetFeatureType. The feature type it
        ' yields is needed by AddButtonFeatures.
        SyncSharedProcs.GetFeatureType(record, mySyncCommands)
        m_featureType = SyncSharedProcs.FeatureType

        PrepSetButton(record)
        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Update SetButton: " & time
        sw.Reset()
        ''Resolve the Directory Line Properties feature for this import record
        sw.Start()
        ' The directory line GUID is kept because ACD membership joins to the directory line,
        ' not the button.
        Dim dirLineGUID As Guid = PrepDirLineAndUpdate(record, mySyncCommands)
        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Update DirLine: " & time
        sw.Reset()

        'Add button features if available in the catch file. These need to be dealt with
        'by row and turned into the PKC and CCC records
        sw.Start()
        AddButtonFeatures(m_setRecord.Tables(m_schFeatures.ViewName), _
                                record(View.ConfiguredSetButtonDetails.SpecialFields.Features.ToString).ToString, _
                                m_btnGUID, m_switchGuid, m_switchType, m_featureType, featureList)
        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", UpdateButtonFeatures: " & time

        'Add button features if available in the catch file. These need to be dealt with
        'by row and turned into the PKC and CCC records

        If m_switchType = 4 Then ' IP Office
            sw.Reset()
            sw.Start()
            AddDeleteButtonBFTN(m_setRecord.Tables(m_schSetButtonBFTN.TableName), _
            record(View.ConfiguredSetButtonDetails.SpecialFields.BFTN.ToString).ToString, m_btnGUID)
            sw.Stop()
            time = sw.ElapsedMilliseconds
            timeMessage &= ", Update Buttons BFTN: " & time
        ElseIf m_switchType = 5 Then ' Avaya
            sw.Reset()
            sw.Start()

            Dim strBoardNumber As String = record(Common.Schema.SetButton.Fields.Button_Number.ToString).ToString
            Dim boardNumber As Integer
            Integer.TryParse(strBoardNumber, boardNumber)
            ' TryParse leaves 0 when the text is blank or not numeric. So "" and "abc" take
            ' the connectivity path as board 0, and "3" skips it. All four connectivity tables
            ' must exist in the loaded dataset.
            If boardNumber = 0 AndAlso RecordHasConnectivityTables() Then
                ' DoAvayaCrossConnect fills the building, cross-connect, assignment, floor and
                ' room values that DoAvayaCrossJack and DoAvayaAssignment read, so it must run
                ' first.
                DoAvayaCrossConnect(record)
                DoAvayaCrossJack(record)
                ' The assignment row is added only when a cross-connect row was added, and it
                ' reuses the AssignmentGUID given to that row.
                If (m_CrossConnAvayaGUID <> Guid.Empty) Then DoAvayaAssignment(record)
                sw.Stop()
                time = sw.ElapsedMilliseconds
                timeMessage &= ", Update Connectivity (Avaya): " & time
            End If
        End If
        ''Resolve the CPU feature for this import record
        sw.Reset()
        sw.Start()
        PrepCPU(record)
        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Update CPU: " & time
        sw.Reset()
        ''Resolve the Intercom feature for this import record
        sw.Start()
        PrepIntercom(record)
        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Update Intercom: " & time
        sw.Reset()
        ''Resolve the ACD feature for this import record
        sw.Start()
        PrepACD(record, dirLineGUID)
        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Update ACD: " & time

        sw.Reset()

        sw.Start()
        UpdateTheDataSet()
        sw.Stop()
        time = sw.ElapsedMilliseconds
        timeMessage &= ", Update DataSet: " & time


        serviceLog.UpdateMessage("DoNotInCAIRS. " & timeMessage, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)

    End Sub

#Region "Private Agent Functions"

    ''' <summary>
    ''' This predicate checks for the Avaya CrossJack, Building, CrossConn & Assignments tables.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RecordHasConnectivityTables() As Boolean
        ' All four Avaya tables must be present before any connectivity row is added.
        Return m_setRecord.Tables.Contains(m_schCrossConnAvaya.TableName) AndAlso _
                m_setRecord.Tables.Contains(m_schAssignAvaya.TableName) AndAlso _
                m_setRecord.Tables.Contains(m_schBuildingAvaya.TableName) AndAlso _
                m_setRecord.Tables.Contains(m_schCrossJackAvaya.TableName)

    End Function

    ''' <summary>
    ''' This method adds the assignment record for the CCX table, in Avaya
    ''' </summary>
    ''' <param name="record"></param>
    ''' <remarks></remarks>
    Private Sub DoAvayaAssignment(ByVal record As DataRow)
        'Add a row to the Add Connectivity Record  Not sure this is necessary to do in two steps
        Dim assignmentRow As DataRow = m_setRecord.Tables(m_schAssignAvaya.TableName).NewRow

        ' GUID must equal the AssignmentGUID written on the cross-connect row; AssignableGUID
        ' ties the assignment to the set.
        assignmentRow(m_schAssignAvaya.Fn(Common.Schema.Assignment.Fields.GUID, False)) = m_AssignAvayaGUID
        assignmentRow(m_schAssignAvaya.Fn(Common.Schema.Assignment.Fields.SetGUID, False)) = m_setGUID

        'Add the row
        m_setRecord.Tables(m_schAssignAvaya.TableName).Rows.Add(assignmentRow)

    End Sub

    ''' <summary>
    ''' This method adds the Jack record for the JCK table, in Avaya
    ''' </summary>
    ''' <param name="record"></param>
    ''' <remarks></remarks>
    Private Sub DoAvayaCrossJack(ByVal record As DataRow)
        Dim cjackLoc As String = record(CrossJack.Fields.LocationCode.ToString).ToString

        ' A jack is added only with a location code, building, cross-connect, floor and room.
        ' Floor and room are reset to String.Empty per record, so Trim never sees Nothing
        ' here.
        If cjackLoc.Trim <> String.Empty AndAlso m_BuildingAvayaGUID <> Guid.Empty AndAlso m_CrossConnAvayaGUID <> Guid.Empty AndAlso m_FloorAvaya.Trim <> String.Empty AndAlso m_RoomAvaya.Trim <> String.Empty Then

            Dim CrossJackRecord As DataRow = m_setRecord.Tables(m_schCrossJackAvaya.TableName).NewRow
            For i As Integer = 0 To m_flds.Count - 1
                If m_flds(i).TableName = m_schCrossJackAvaya.TableName Then
                    If CrossJackRecord.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                        CrossJackRecord(m_flds(i).PermName) = record(m_flds(i).NameInView)
                    End If
                End If
            Next

            ' These override any values copied from the record, so the jack points at the
            ' cross-connect made for this record.
            CrossJackRecord(m_schCrossJackAvaya.Fn(CrossJack.Fields.BuildingGUID, False)) = m_BuildingAvayaGUID
            CrossJackRecord(m_schCrossJackAvaya.Fn(CrossJack.Fields.Floor, False)) = m_FloorAvaya
            CrossJackRecord(m_schCrossJackAvaya.Fn(CrossJack.Fields.Room, False)) = m_RoomAvaya
            CrossJackRecord(m_schCrossJackAvaya.Fn(CrossJack.Fields.CrossConnectGUID, False)) = m_CrossConnAvayaGUID

            m_setRecord.Tables(m_schCrossJackAvaya.TableName).Rows.Add(CrossJackRecord)
        End If

    End Sub

    ''' <summary>
    ''' This method adds the CrossConnect record for the CCX table, in Avaya
    ''' </summary>
    ''' <param name="record"></param>
    ''' <remarks></remarks>
    Private Sub DoAvayaCrossConnect(ByVal record As DataRow)
        ' With no building GUID, no cross-connect row is made and m_CrossConnAvayaGUID stays
        ' empty, so the jack and assignment steps are skipped too.
        m_BuildingAvayaGUID = GuidHelper.ObjectToGuid(record(CrossConnect.Fields.BuildingGUID.ToString)) 'BuildingAvayaGUID
        If m_BuildingAvayaGUID <> Guid.Empty Then


            Dim newCrossConnRow As DataRow = m_setRecord.Tables(m_schCrossConnAvaya.TableName).NewRow

            For i As Integer = 0 To m_flds.Count - 1
                If m_flds(i).TableName = m_schCrossConnAvaya.TableName Then
                    If newCrossConnRow.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                        newCrossConnRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                    End If
                End If
            Next


            ' Fresh GUIDs are made for every record. The assignment GUID links this
            ' cross-connect row to the assignment row added in DoAvayaAssignment.
            m_CrossConnAvayaGUID = Guid.NewGuid()
            m_AssignAvayaGUID = Guid.NewGuid()
            m_FloorAvaya = record(CrossConnect.Fields.Floor.ToString).ToString
            m_RoomAvaya = record(CrossConnect.Fields.Room.ToString).ToString


            newCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.AssignmentGUID, False)) = m_AssignAvayaGUID
            newCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.GUID, False)) = m_CrossConnAvayaGUID

            newCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.AssignmentStatus, False)) = 0
            newCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.Neutral, False)) = CByte(0)
            m_setRecord.Tables(m_schCrossConnAvaya.TableName).Rows.Add(newCrossConnRow)
        End If

    End Sub

    ''' <summary>
    ''' This method initializes class-level initial variables.
    ''' </summary>
    ''' <param name="record"></param>
    ''' <remarks></remarks>
    Private Sub GetInitialValues(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands)
        m_setManagMs = Nothing

        'Retrieve the set type used by this record so that the record can created inside CAIRS
        m_setTypeGuid = GuidHelper.ObjectToGuid(record(m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetTypeGuid, False)))
        If m_setTypeGuid = Guid.Empty Then
            ' A missing set type stops the record, using the record's Status text as the
            ' message.
            Throw New Exception(record("Status").ToString())
        End If

        ' The null check comes before the conversion so a missing switch fails with a clear
        ' message.
        If record(m_schSetMain.Fn(Common.Schema.SetMain.Fields.Switch, False)) Is DBNull.Value Then
            Throw New Exception("Associated Switch data empty make sure Switch field is associated.")
        End If

        m_switchGuid = GuidHelper.ObjectToGuid(record(m_schSetMain.Fn(Common.Schema.SetMain.Fields.Switch, False)))

        ''Terrible coding here but ... the planets aligned ...get the switch type from passed GUID
        mySyncCommands.SwitchTypeFromSwitch.SwitchGUID = m_switchGuid
        ' The switch type read here selects the paths taken later: 2, 3, 4, 5 and 8.
        m_switchType = mySyncCommands.SwitchTypeFromSwitch.ExecuteScalar()

        'Primary Key and button number should be the same for num plan
        m_buttonNumber = record(m_schSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number, False))
        m_buttonType = record(m_schSetButton.Fn(Common.Schema.SetButton.Fields.Button_Type, False))
        m_buttonChannel = record(m_schSetButton.Fn(Common.Schema.SetButton.Fields.Button_Channel, False))

        ' The view prefixes GUID columns with their table name, so these read SetMainGUID and
        ' SetButtonGUID.
        m_setGUID = GuidHelper.ObjectToGuid(record("SetMain" & Common.Schema.SetMain.Fields.GUID.ToString))
        m_portGUID = GuidHelper.ObjectToGuid(record(Common.Schema.SetMain.Fields.PortGUID.ToString))
        m_btnGUID = GuidHelper.ObjectToGuid(record("SetButton" & "GUID"))
        m_AssignAvayaGUID = Guid.Empty
        m_CrossConnAvayaGUID = Guid.Empty
        m_BuildingAvayaGUID = Guid.Empty
        ' Resetting these per record keeps one record's Avaya wiring from carrying into the
        ' next.
        m_FloorAvaya = String.Empty
        m_RoomAvaya = String.Empty
        m_JackAvaya = String.Empty

        m_primExtension = Convert.ToString(record(View.ConfiguredSetButtonDetails.SpecialFields.PrimaryExtension.ToString))
    End Sub

    Private Sub GetSetMainGUID(ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands)
        'Note:  Must find associations by port and switch for NUMERIC extensions,
        'Meridian also needs the port association checked but these are made
        'by Primary Extension and Switch Guid during import
        'To further complicate the issue, IPO extension starting with a "2" will be
        'given the number association of BF20 - BF219.  This means that every number starting
        'with 2 is a potential BFTN that can be moved over to the table.  Required are the
        'the HiDef, BF, Button, Button Type, and channel.  Channel may be one, May need to figure
        'out how to populate.
        Dim isXXPort As Boolean
        ' Switch type 5 always finds the set by primary number and switch. Types 3 and 8 do so
        ' only when the port number is "XX". Every other case finds the set by port.
        If m_switchType = 3 OrElse m_switchType = 8 Then isXXPort = findXXPort(m_portGUID)
        If m_switchType = 5 OrElse (m_switchType = 3 And isXXPort) OrElse (m_switchType = 8 And isXXPort) Then
            Using db As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim primPhoneNumDTOView As New View.PrimaryNumberOnSet()
                Dim setMainDTOTable As New Common.Schema.SetMain()
                ' Prep our query
                Dim b As New DAOHelper.DAOCommandBuilder(db)
                b.AddRawSQLText(String.Format("SELECT {0} from {1} ", _
                               primPhoneNumDTOView.Fn(View.PrimaryNumberOnSet.Fields.GUID, True), primPhoneNumDTOView.ViewName))
                b.AddRawSQLText(String.Format("JOIN {0} on {1} = {2} ", setMainDTOTable.TableName, _
                                primPhoneNumDTOView.Fn(View.PrimaryNumberOnSet.Fields.GUID, True), setMainDTOTable.Fn(Common.Schema.SetMain.Fields.GUID, True)))
                ' Single quotes in the extension are doubled so the value stays inside the SQL
                ' string literal.
                b.AddRawSQLText(String.Format("WHERE {0} = '{1}' and {2} = '{3}'", primPhoneNumDTOView.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number, True), m_primExtension.Replace("'", "''"), setMainDTOTable.Fn(Common.Schema.SetMain.Fields.Switch, True), m_switchGuid))
                Using dbCommand As System.Data.Common.DbCommand = b.BuildDbCommand(True)
                    ' ExecuteScalar returns the first column of the first row, so if several
                    ' sets share the number on this switch, the first row returned wins.
                    m_setGUID = GuidHelper.ObjectToGuid(db.DB.ExecuteScalar(dbCommand))
                End Using
            End Using
        Else
            mySyncCommands.SetMainGUIDFromSetMain.PortGUID = m_portGUID
            m_setGUID = GuidHelper.ObjectToGuid(mySyncCommands.SetMainGUIDFromSetMain.ExecuteScalar())
        End If

    End Sub

#Region "Find XX port"
    Private Function findXXPort(ByVal portGUID As Guid) As Boolean
        Using db As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(db)
        Dim myPortDTO As New Schema.PortDetail
        b.AddRawSQLText("SELECT " & myPortDTO.Fn(Common.Schema.PortDetail.Fields.Port_Name, True))
        b.AddRawSQLText(" FROM " & myPortDTO.TableName)
        b.AddRawSQLText(" WHERE ")
        b.AddRawSQLText("(")
        b.AddSQLExpression(myPortDTO.Fn(Common.Schema.PortDetail.Fields.GUID, False), "=", portGUID, DbType.Guid)
        b.AddRawSQLText(")")
        Dim myRecord As String
        Using dbCommand As System.Data.Common.DbCommand = b.BuildDbCommand(True)
            ' TryCast yields Nothing when no row is found or the value is not a string.
            ' Nothing never equals "XX", so the function then returns False.
            myRecord = TryCast(db.DB.ExecuteScalar(dbCommand), String)
        End Using

        ' The function returns True only for a port number equal to "XX" and returns False
        ' otherwise.
        If myRecord = "XX" Then findXXPort = True
        End Using
    End Function
#End Region

    ''' <summary>
    ''' This method retrieves the recordset from SetManagement that we use to update here.
    ''' </summary>
    ''' <param name="setLoader"></param>
    ''' <remarks></remarks>
    Private Sub GetNewOrExistingSetMainRec(ByVal setLoader As Unique.CAIRS.DAO.DataLoader.SetManagement.SetLoader)

        ' An empty GUID means no set was found. m_setManagMs stays Nothing until
        ' PrepSetMainAndUpdate creates it.
        If m_setGUID = Guid.Empty Then
            ' Create empty dataset, since none was found for the set
            m_setRecord = SetManagement.GetEmptyDataSet()
        Else
            'Must grab primary key from CAIRS database so AdditionEvent can copy and paste set correctly
            'Load set data
            m_setManagMs = setLoader.LoadSet(m_setGUID)

            'Verify load was successful
            If Not m_setManagMs.HashTable.Contains("DataSet") Then Throw New InvalidOperationException("Unable to locate the main set for this button")

            'Set CAIRS data to modify
            m_setRecord = CType(m_setManagMs.HashTable.Item("DataSet"), DataSet)
        End If
    End Sub

    ''' <summary>
    ''' This method is meant to either add a new set to the dataset, or update the original set record.
    ''' </summary>
    ''' <param name="record"></param>
    ''' <remarks></remarks>
    Private Sub PrepSetMainAndUpdate(ByVal record As DataRow)

        '' Set Main updating
        ''NewPrimaryNumber will be generated and populated 
        ''in m_catchLogRecord, it will always be empty

        ''If the primary key isn't the same as the button extension update 
        ''dsSetMain primary extension to chnage the Set button to PK
        If Not (m_primaryKey <> m_buttonNumber OrElse m_buttonType <> Unique.DTO.Table.SetTypeButton.ButtonType.Standard OrElse m_buttonChannel <> 0) OrElse m_setGUID = Guid.Empty Then

            ''Righto, I'm going to use setGUID to switch between 
            ''adding to the dataset & packing into m_setManagMs.HasTable
            ''and modifying the dataset

            If m_setGUID = Guid.Empty Then
                ' A set row is written only when this button is the set's primary directory
                ' button or the set is new. Primary directory button means: button number
                ' equals the primary key, type is Directory and channel is 0. Example: with
                ' primary key 4001, a Directory button 4001 on channel 0 updates the set,
                ' while button 4002 only marks the request as an update.
                Dim setRowMain As DataRow = PrepSetMainAndUpdate_GetNewSet(record)
                m_setRecord.Tables(m_schSetMain.TableName).Rows.Add(setRowMain)
                ' For a new set this is the only place a ModelState is created;
                ' UpdateTheDataSet needs it. GetInitialValues clears it for every record.
                m_setManagMs = New ModelState("SetManagement.INSERT")
            Else
                PrepSetMainAndUpdate_ModifyExistingSet(record)
                m_setManagMs.ActionKey = "SetManagement.UPDATE"
            End If
        Else
            ' This branch runs only for an existing set, because an empty set GUID always
            ' satisfies the condition above. So m_setManagMs was already filled by
            ' setLoader.LoadSet.
            m_setManagMs.ActionKey = "SetManagement.UPDATE"
        End If

    End Sub

    ''' <summary>
    ''' This method adds a new set to the dataset manager.
    ''' </summary>
    ''' <param name="record"></param>
    ''' <remarks></remarks>
    Private Function PrepSetMainAndUpdate_GetNewSet(ByVal record As DataRow) As DataRow
        Dim setRowMain As DataRow = m_setRecord.Tables(m_schSetMain.TableName).NewRow

        ' This copies every view field mapped to this table when the column exists on both
        ' sides. PermName names the dataset column and NameInView names the import column. The
        ' other copy loops follow the same rule.
        For i As Integer = 0 To m_flds.Count - 1
            If m_flds(i).TableName = m_schSetMain.TableName Then
                If setRowMain.Table.Columns.Contains(m_flds(i).PermName) AndAlso _
                record.Table.Columns.Contains(m_flds(i).NameInView) Then
                    setRowMain(m_flds(i).PermName) = record(m_flds(i).NameInView)
                End If
            End If
        Next
        ' m_setGUID is replaced by the new row's GUID so that the SetButton row added next
        ' joins to this set. PrepSetMainAndUpdate must therefore run before PrepSetButton.
        m_setGUID = GuidHelper.ObjectToGuid(setRowMain("GUID"))
        Return setRowMain
    End Function

    ''' <summary>
    ''' This method takes the existing dataset and updates it from the import record.
    ''' </summary>
    ''' <param name="record"></param>
    ''' <remarks></remarks>
    Private Sub PrepSetMainAndUpdate_ModifyExistingSet(ByVal record As DataRow)
        ' The loaded dataset is expected to hold this one set, so its first SetMain row is the
        ' row updated.
        Dim setMainRow As DataRow = m_setRecord.Tables(m_schSetMain.TableName).Rows(0)

        For i As Integer = 0 To m_flds.Count - 1
            If m_flds(i).TableName = m_schSetMain.TableName Then
                ' GUID is never overwritten, so the loaded set keeps its identity.
                If m_flds(i).PermName = "GUID" Then
                    Continue For
                ElseIf m_flds(i).PermName = m_schSetMain.Fn(Common.Schema.SetMain.Fields.IsDataRetrived, False) Then
                    ' This field only updated on client side
                    Continue For
                End If
                If setMainRow.Table.Columns.Contains(m_flds(i).PermName) AndAlso _
                record.Table.Columns.Contains(m_flds(i).NameInView) Then
                    ' Values are compared as trimmed text, and only changed ones are written.
                    ' "4001 " and "4001" count as equal.
                    If setMainRow(m_flds(i).PermName).ToString.Trim <> record(m_flds(i).NameInView).ToString.Trim Then
                        If m_flds(i).PermName = Common.Schema.SetMain.Fields.NewPrimaryNumber.ToString AndAlso _
                        m_switchType = 2 Then
                            ' For switch type 2 a blank import value never clears an existing
                            ' NewPrimaryNumber.
                            If m_newPrimaryNumberButton <> "" Then
                                setMainRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                            End If
                        Else
                            ' This is a for IPT - since primary number can be changed by user we dont want to update it,
                            ' alternative solution when service agent is turn off and on again primary number will update.
                            setMainRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                        End If
                    End If
                End If
            End If
        Next


    End Sub
#End Region

#Region "SetButton & Child Agents"
    Private Sub PrepSetButton(ByVal record As DataRow)
        Dim setButtonRow As DataRow = m_setRecord.Tables(m_schSetButton.TableName).NewRow

        'SetButton Fields

        For i As Integer = 0 To m_flds.Count - 1
            If m_flds(i).TableName = m_schSetButton.TableName Then
                If setButtonRow.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                    setButtonRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                End If
            End If
        Next


        'Join Keys
        setButtonRow(m_schSetButton.Fn(Common.Schema.SetButton.Fields.SetGUID, False)) = m_setGUID

        ' Every call adds a new SetButton row; existing buttons are not looked up here.
        m_setRecord.Tables(m_schSetButton.TableName).Rows.Add(setButtonRow)
    End Sub


#End Region

#Region "DirectoryLine & DirectoryLineProperties"
    Private Function PrepDirLineAndUpdate(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands) As Guid
        Dim dirLineRow As DataRow = m_setRecord.Tables(m_schDirLine.TableName).NewRow

        ' Directory line and properties rows are added only when the record names a number
        ' plan listing.
        If record(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, False)) IsNot DBNull.Value Then

            Dim dirLinePropsGuid As Guid = PrepDirLineAndUpdate_PrepDirLineProperties(record, mySyncCommands)
            PrepDirLineAndUpdate_PrepDirLine(record, mySyncCommands, dirLineRow, dirLinePropsGuid)

            m_setRecord.Tables(m_schDirLine.TableName).Rows.Add(dirLineRow)
        End If
        Return GuidHelper.ObjectToGuid(dirLineRow("GUID"))
    End Function

    Private Function PrepDirLineAndUpdate_PrepDirLine(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands, ByRef newDirectoryLine As DataRow, ByVal dirLinePropsGUID As Guid) As Guid

        For i As Integer = 0 To m_flds.Count - 1
            If m_flds(i).TableName = m_schDirLine.TableName Then
                If newDirectoryLine.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                    newDirectoryLine(m_flds(i).PermName) = record(m_flds(i).NameInView)
                End If
            End If
        Next

        'Join Keys
        newDirectoryLine(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.DirLinePropsGUID, False)) = dirLinePropsGUID
        newDirectoryLine(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.SetButtonGUID, False)) = m_btnGUID

        'See if there is a Directory line that matches the import definition
        'We will be updating this record later
        mySyncCommands.DirLineGUIDFromDirectoryLine.NumberPlanListingGUID = GuidHelper.ObjectToGuid(newDirectoryLine(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, False)))
        ' Looks up a directory line already tied to the same number plan listing.
        Dim oldDirLineGUID As Guid = GuidHelper.ObjectToGuid(mySyncCommands.DirLineGUIDFromDirectoryLine.ExecuteScalar())

        'If we find a directory line associated with the similar number plan location guid then we need to disassociate them


        If oldDirLineGUID <> Guid.Empty Then
            ''Disassociate the old directory line record from the set button ' is false because this is a new directory line
            newDirectoryLine(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.SetButtonGUID, False)) = oldDirLineGUID

        End If

    End Function


    Private Function PrepDirLineAndUpdate_PrepDirLineProperties(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands) As Guid
        'DirectoryLineProperties is an optional or independent table
        Dim dirLinePropsGUID As Object
        ' IndependentDirectoryLinePropertiesRecord returns True for every switch type, so each
        ' record adds its own properties row.
        If IndependentDirectoryLinePropertiesRecord(m_switchType) OrElse m_setRecord.Tables(m_schDirLineProps.TableName).Rows.Count = 0 Then
            Dim dirRow As DataRow = m_setRecord.Tables(m_schDirLineProps.TableName).NewRow

            For i As Integer = 0 To m_flds.Count - 1
                If m_flds(i).TableName = m_schDirLineProps.TableName Then
                    If dirRow.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                        dirRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                    End If
                End If
            Next


            m_setRecord.Tables(m_schDirLineProps.TableName).Rows.Add(dirRow)
            dirLinePropsGUID = dirRow("GUID")
        Else
            'Use the first record
            dirLinePropsGUID = m_setRecord.Tables(m_schDirLineProps.TableName).Rows(0)("GUID")

        End If
        Return GuidHelper.ObjectToGuid(dirLinePropsGUID)
    End Function

    ''' <summary>
    ''' Returns True whatever switch type is passed.
    ''' </summary>
    Private Function IndependentDirectoryLinePropertiesRecord(ByVal switchType As Unique.DTO.Table.Switch.SwitchType) As Boolean
        Return True
    End Function
#End Region

#Region "SetButtonFeatures from text"
    ''''''  Do not forget that a button type and a driver type cannot take two features in meridian 

    Private Sub AddButtonFeatures(ByVal buttonFeatureTable As DataTable, ByVal featureText As String, ByVal btnGuid As Guid, ByVal switchGuid As Guid, ByVal switchType As Integer, ByVal featureType As Integer, ByVal featureLookup As SwitchFeaturesDetailed.FeatureLookup)
        Dim features As String()
        Dim featureGuid, multiDefStarGuid As Guid
        Dim feature As String
        Dim upperBound As Integer


        ' Blank text adds no features and leaves the table as loaded.
        If featureText.Trim = "" Then Exit Sub

        ' Example: "A|3" becomes "A|3,", which splits into "A|3" and an empty entry that the
        ' loop skips.
        If Not featureText.Contains(",") Then
            featureText &= ","
        End If

        features = featureText.Split(","c)
        upperBound = features.GetUpperBound(0)


        For i As Integer = 0 To upperBound

            ' Reset for each entry so an entry the lookup does not resolve is never saved with
            ' the previous entry's GUID.
            featureGuid = Guid.Empty
            If String.IsNullOrEmpty(features(i)) Then
                Continue For
            End If

            feature = features(i)
            ' Each entry must read "code|value". Without a '|', strButNumber(1) throws.
            Dim strButNumber() As String = feature.Split("|"c)
            featureLookup.GetFeatures(strButNumber(0), switchGuid, switchType, featureType, featureGuid, multiDefStarGuid, Nothing)
            ' Codes the lookup cannot resolve are skipped without error.
            If featureGuid = Guid.Empty Then
                Continue For
            Else
                ' These positional values must follow the column order of the features table.
                buttonFeatureTable.Rows.Add(Guid.Empty, Guid.NewGuid(), featureGuid, btnGuid, "", "", strButNumber(1), 0, 0, "", "", multiDefStarGuid)
            End If

        Next

    End Sub

#End Region

#Region "SetButtonBFTN from text"
    Private Sub AddDeleteButtonBFTN(ByVal dtSetButtonBFTN As DataTable, ByVal BFTNText As String, ByVal btnGuid As Guid)

        Dim BFTNNoList() As String
        Dim UpperBound As Integer
        ' Every row in the table is marked deleted, so the imported list replaces the stored
        ' one rather than merging with it.
        If dtSetButtonBFTN.Rows.Count > 0 Then
            For Each row As DataRow In dtSetButtonBFTN.Rows
                row.Delete()
            Next
        End If

        ' Example: "201,202,,203" adds three rows. Empty text adds none, leaving the button
        ' with no BFTN rows.
        BFTNNoList = BFTNText.Split(","c)
        UpperBound = BFTNNoList.GetUpperBound(0)
        For i As Integer = 0 To UpperBound
            If String.IsNullOrEmpty(BFTNNoList(i)) Then Continue For
            dtSetButtonBFTN.Rows.Add(btnGuid, BFTNNoList(i))
        Next
    End Sub
#End Region

#Region "Avaya Multi-Tables"
    Private Sub PrepCPU(ByVal record As DataRow)
        ' A pickup membership is added only when the record has a group number; the intercom
        ' and ACD steps follow the same rule.
        If record(m_schCpu.Fn(Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID, False)) IsNot DBNull.Value Then
            Dim cpuRow As DataRow = m_setRecord.Tables(m_schCpu.TableName).NewRow

            For i As Integer = 0 To m_flds.Count - 1
                If m_flds(i).TableName = m_schCpu.TableName Then
                    If cpuRow.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                        cpuRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                    End If
                End If
            Next

            'Join Keys
            cpuRow("GUID") = Guid.NewGuid()
            ' Pickup and intercom memberships join to the button GUID.
            cpuRow(m_schCpu.Fn(Common.Schema.CallPickUpGroupMember.Fields.SetButtonGUID, False)) = m_btnGUID

            m_setRecord.Tables(m_schCpu.TableName).Rows.Add(cpuRow)

        End If

    End Sub

    Private Sub PrepIntercom(ByVal record As DataRow)
        If record(m_schIntercom.Fn(Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID, False)) IsNot DBNull.Value Then
            Dim cpuRow As DataRow = m_setRecord.Tables(m_schIntercom.TableName).NewRow

            For i As Integer = 0 To m_flds.Count - 1
                If m_flds(i).TableName = m_schIntercom.TableName Then
                    If cpuRow.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                        cpuRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                    End If
                End If
            Next

            'Join Keys
            cpuRow("GUID") = Guid.NewGuid()
            cpuRow(m_schIntercom.Fn(Common.Schema.IntercomGroupMember.Fields.SetButtonGUID, False)) = m_btnGUID

            m_setRecord.Tables(m_schIntercom.TableName).Rows.Add(cpuRow)

        End If

    End Sub

    Private Sub PrepACD(ByVal record As DataRow, ByVal dirLineGUID As Guid)
        If record(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.AgentGroupNumber, False)) IsNot DBNull.Value Then
            Dim cpuRow As DataRow = m_setRecord.Tables(m_schAcd.TableName).NewRow
            Dim agentDefault As Boolean?

            For i As Integer = 0 To m_flds.Count - 1
                If m_flds(i).TableName = m_schAcd.TableName Then
                    If cpuRow.Table.Columns.Contains(m_flds(i).PermName) AndAlso record.Table.Columns.Contains(m_flds(i).NameInView) Then
                        cpuRow(m_flds(i).PermName) = record(m_flds(i).NameInView)
                    End If
                End If
            Next

            'Join Keys
            cpuRow("GUID") = Guid.NewGuid()
            cpuRow(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.DirectoryLineGUID, False)) = dirLineGUID
            ' A missing or unreadable default-agent flag is stored as False.
            agentDefault = ConvHelper.TryBoolean(cpuRow(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.DefaultAgentGroupFlag, False)))
            If Not agentDefault.HasValue Then cpuRow(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.DefaultAgentGroupFlag, False)) = False

            m_setRecord.Tables(m_schAcd.TableName).Rows.Add(cpuRow)

        End If

    End Sub


#End Region

#Region "Update the Set Management Dataset"
    Private Sub UpdateTheDataSet()

        ' The edited dataset goes back under the same "DataSet" key that
        ' GetNewOrExistingSetMainRec read.
        m_setManagMs.HashTable("DoNotAddAssignmentRecord") = True
        m_setManagMs.HashTable("DataSet") = m_setRecord
        ' Nothing in this class writes to the database before this call. Every earlier step
        ' only reads or edits the in-memory dataset.
        m_setManag.ProcessRequest(m_setManagMs, m_base.UserPrivileges)
    End Sub

#End Region


End Class
