Imports Unique.Utilities
Imports System.Data
Imports System.Runtime.InteropServices
Imports Unique.Cairs.Common.Utility
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class DirectoryLine
        Implements IClsDatabaseSchema, IClsDataDefinition, Schema.IClsChangedSchema
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            ' Registering the table name here lets the client side search for it.
            GetMetaProperties.ActionClass.Add(TblName) '  Adding tblname to ActionClass allows them to search for it on the client side
            '         ***********  Switch Sort GUIDs ********************************
            GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(DirectoryLine.Fields.NumberPlanListingGUID))
            GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(DirectoryLine.Fields.SetButtonGUID))

        End Function
        ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Only the first row is checked. An empty table, or one without a switch column, returns
        ''' False, so the primary switch-and-site lookup stays in use. True means the switch value
        ''' is missing, which makes the filter below swap to the plain GUID lookup.
        ''' </summary>
        Private Function UseSecondarySchemaRelateForMissingSwitchFiltered(dataSet As DataSet) As Boolean
            'this filters when a DL doesn't have a switch... however can always get by the GUID
            'but usually want all DL's assigned to a cross port
            If dataSet.Tables(0).Rows.Count = 0 Then
                Return False
            End If
            If Not dataSet.Tables(0).Columns.Contains(SetMain.Fields.SwitchGUID.ToString) Then
                Return False
            End If
            Dim dr = dataSet.Tables(0).Rows(0)

            'Other cases where we filter is when only grabbing the site card checked circuits.  When you assign a site card and a set, the defaults take over.  This can leave 
            'the primary DL in a state where the switch is still assigned but the circuit has no switch... essentially you will never need that set in the list
            'here, when we are searching on attaching a new set to the bottom card, we definitely want those new sets that have no DL 
            'So here we look to see if the Link itself has a missing switch.  If it doesn't, then that is when you want to attach new set rows (or whatever)
            Dim dbSwitch = dr(View.ConfiguredSetDevice.Fields.SwitchGUID.ToString)
            ' Nothing, DBNull and Guid.Empty all count as no switch. Any other value must be a
            ' Guid, or the CType conversion throws.
            If dbSwitch Is Nothing OrElse dbSwitch Is System.DBNull.Value OrElse (CType(dbSwitch, Guid)) = Guid.Empty Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Function GetFields() As DBFieldCollection
            'Other fields that were not mapped include Working_For_Link_GUID and Protecting_Link_GUID .  Will handle that on the Cross Waiters for spare circuits
            'The file contained in circuit text and port text-- we will add that issues directly to the DL table as this should provide direct relation to the DL's belonging to a port
            m_DbFields = New DBFieldCollection
            ' GUID is required and carries the unique constraint made in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.GUID.ToString, True, GetType(Guid)))

            '   **** Dial Plan Number GUID ******
            'Even though we know the switch from the Card file, still restraining on this Publish = Surveyed SwitchGUID coming from CardGUID
            Dim sdc As New View.ConfiguredSetDevice

            ' When the callback returns True, the select uses the secondary relationship instead
            ' of the primary one. The two names are the site and switch fields qualified with the
            ' view's table name. They are the fields the primary and secondary schemas share, so
            ' both must exist in each.
            Dim NumberFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, AddressOf UseSecondarySchemaRelateForMissingSwitchFiltered, _
                                                           New String() {sdc.Fn(View.ConfiguredSetDevice.Fields.SiteGUID, True), sdc.Fn(View.ConfiguredSetDevice.Fields.SwitchGUID, True)}) 'these are the 2 identical fields from the primary schema and secondary.. we have to pass in the primary
            ' This is the fallback relationship the filter swaps in, so a number can still be
            ' found by its GUID when the row has no switch.
            NumberFilter.SecondarySchemaRelationship = NumberPlanListing.GUIDRelationship(Nothing)
            ' This field is required and filled from the parent lookup. Choices come from the
            ' numbers for the row's switch and site, unless the filter above swaps them out.
            With m_DbFields.AddItem(New DBField(TableName, DirectoryLine.Fields.NumberPlanListingGUID.ToString, True, GetType(Guid), , DbFieldDefault.UseParentLookup, View.DirectoryNumberBySwitchAndSite.GUIDRelationship, , , "Identifies the Dial Plan Number for a selected Directory Line.", , , , NumberFilter))
                .UseSimpleDropdownInClient = True
            End With


            ' This field is optional because a line may have only a port reserved, with no primary
            ' listing yet.
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString, False, GetType(Guid), , DbFieldDefault.UseParentLookup, , , , ""))
            'This GUID is based on the Port (circuit slot) which is a total of the Card GUID i.e. the switch, and the devicetype GUID e.g. the type of slot we have  
            'Therefore, it represents all of the possible slots we have based on the switch
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.SetButtonGUID.ToString, True, GetType(Guid), , DbFieldDefault.UseParentLookup, , , , ""))
            'Leave the Dir card guid null, we will insert a GUID from a form.  The is based upon more than on field 
            'There are 5 parts to the Directory Line and its guid:  Switch, Switch Device, Switch Port( i.e. The SetButtonGUID), Primary_Link, and Hunt_Is_The_Primary property.
            'When you add the directory line, you already know the first 3 from the device card.  Therefore that form will need to capture the 
            'last 2 fields.  Primary Link selects a Link (circuit) in the Links table and Hunt_is_The_primary asks a yes no question, Is the Hunt Line your primary Directory Line
            'Essentially... when you start, you have no directory line guids.  You add a device full of slots per the device card type. This becomes a setButtonGUID
            'Now when you select a set slot, you do not know the line number which is that other final peace of information exactly what you are choosing CD3 #12 <- directory number... insert text line or locator card text
            'Hmm, We also have the number plan listing guid or number... I guess thatis a juxaposition of information.  How can you have 2 different NumberPlanListings GUIDs pointing to the same link (wouldn't be necessary unless you needed more information to define
            'Essentially all of this is the information retrieved from a text card from the FTPART table... The question remains, should we put the DIRLINEGUID in this table to return?
            'OK, Confirmed...  Prior loader file is correct, make a call to update the lines table, populating the circuit with the port_guid, but also splitting the lines up per the L number in the ACR to determine the multiplyng relationship between =1L then L+1 = 2L up to 50 for 50L comm cards
            'Previously we had a L1 is always the location of the Directory line = A forumla based off of the port_guid and rank(L15 plus the marketing layers)
            'This will replace the DIR_CARD_GUID (if comm card L > 1) and populate the DL_GUID with information from that array file
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.DirLinePropsGUID.ToString, True, GetType(Guid), , DbFieldDefault.UseParentLookup, , , , ""))




            ' Trouble_Priority holds at most 2 characters.
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Trouble_Priority.ToString, False, GetType(String), 2, , , , , "Provides the Trouble Restoration Priority for a selected Directory Line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Yearly_Audit_Date.ToString, False, GetType(Date), , , , , , "Provides the Yearly Audit Date and Time for a selected Directory Line."))

            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Install_Date.ToString, False, GetType(Date), , , , , , "Provides the Date and Time for the Installation of a selected Directory Line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Personnel.ToString, False, GetType(String), 50))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Job_Description.ToString, False, GetType(String), 40))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Office_Symbol.ToString, False, GetType(String), 25))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Contact_Phone_Number.ToString, False, GetType(String), 30))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Key_Word.ToString, False, GetType(String), 50))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Public_Display_Name.ToString, False, GetType(String), 50))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Private_Display_Name.ToString, False, GetType(String), 50))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Long_Display_Name.ToString, False, GetType(String), 50))
            ' Publishing is a required Byte, so its Publish_Options values must fall within 0 to
            ' 255.
            Dim publishingField As New DBField(TableName, DirectoryLine.Fields.Publishing.ToString, True, GetType(Byte), , , , , , )
            publishingField.DropdownManager = PublishStatusDropDown()
            m_DbFields.Add(publishingField)
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Alt_Number.ToString, False, GetType(String), 25))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_1.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_2.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_3.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_4.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_5.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_6.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_7.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_8.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_9.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Directory_Misc_10.ToString, False, GetType(String), 255))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Call_Appearance_Number.ToString, False, GetType(Byte), , DbFieldDefault.UseParentLookup, , , , ))
            ' This status is stored as a Byte, with its choices taken from the Status enum.
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.Active_Or_Suspended.ToString, False, GetType(Byte), , DbFieldDefault.UseParentLookup, , , , "", , New DBField.DropdownManagerClass(GetType(DTO.Table.DirectoryLine.Status))))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.DirectoryLineDN.ToString, False, GetType(String), 40, , , , , "The directory number of the line as text."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.DirectoryName.ToString, False, GetType(String), 100, , , , , "The directory name of the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.DirectoryNumber.ToString, False, GetType(String), 40, , , , , "The directory number of the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.GroupNumberCalculated.ToString, False, GetType(String), 40, , , , , "The group number worked out for the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.GroupSetGUID.ToString, False, GetType(Guid), , , , , , "The group set the line belongs to."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.HideNumberFromCallerID.ToString, False, GetType(Boolean), , , , , , "Whether the number is hidden from caller ID."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.LineDefinitionGUID.ToString, False, GetType(Guid), , , , , , "The line definition of the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.PilotNumber_DirectoryNumber_GUID.ToString, False, GetType(Guid), , , , , , "The directory number of the pilot number of the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.ProvisionGUID.ToString, False, GetType(Guid), , , , , , "The provisioning record of the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.SetDevice_GUID.ToString, False, GetType(Guid), , , , , , "The set device of the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.SetDirLineGUID.ToString, False, GetType(Guid), , , , , , "The set directory line record of the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.SetNumberCalculated.ToString, False, GetType(String), 40, , , , , "The set number worked out for the line."))
            m_DbFields.Add(New DBField(TableName, DirectoryLine.Fields.SwitchNumber.ToString, False, GetType(String), 40, , , , , "The number of the line in the switch."))


            ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
            m_DbFields.Add(New DBField(TableName, Fields.MultiServiceClassOfService.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Multi Service Class Of Service of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.BaseChannel.ToString, False, GetType(Byte), p_fieldDescription:="The Base Channel of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.SetTypeID.ToString, False, GetType(Guid), p_fieldDescription:="The Set Type ID of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.CalledParty.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Called Party of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.MboxNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Mbox Number of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.EmployeeName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Employee Name of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.AlternateName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Alternate Name of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Description of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.AddlInfo.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Addl Info of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.DirectoryLine_Type.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Directory Line Type of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.DirectoryLine_Box.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Directory Line Box of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.DeviceName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Device Name of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.SetPort.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Set Port of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.SetPort_Ip.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Set Port Ip of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.Extension_Suffix.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Extension Suffix of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.TelephoneNumber_Prefix.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Telephone Number Prefix of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.BriStation.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Bri Station of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ISDN_SPID1.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The ISDN SPID1 of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ISDN_OutgoingSpid1Ldn.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The ISDN Outgoing Spid1 Ldn of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ISDN_IncomingSpid1Ldn.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The ISDN Incoming Spid1 Ldn of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ISDN_Spid2.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The ISDN Spid2 of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ISDN_OutgoingSpid2Ldn.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The ISDN Outgoing Spid2 Ldn of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ISDN_IncomingSpid2Ldn.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The ISDN Incoming Spid2 Ldn of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ISDN_Tei.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The ISDN Tei of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.CallCenterReasonCode.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Call Center Reason Code of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.GUID_Differences.ToString, False, GetType(Guid), p_fieldDescription:="The GUID Differences of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.NumberType.ToString, False, GetType(Guid), p_fieldDescription:="The Number Type of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.AutomaticCallDistribution.ToString, False, GetType(Guid), p_fieldDescription:="The Automatic Call Distribution of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.DirectoryNumberSuffix.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Directory Number Suffix of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.DirectoryLabel.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Directory Label of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.LastDate.ToString, False, GetType(Date), p_fieldDescription:="The Last Date of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.LastWho.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Last Who of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ClassOfService.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Class Of Service of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.LCO.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The LCO of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.Category20.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Category20 of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.Category21.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Category21 of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.InterceptGroup.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Intercept Group of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.StatusType.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Status Type of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.StatusRange.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Status Range of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.StatusText.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Status Text of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.AdditionalNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Additional Number of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.RangeBlock.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Range Block of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.RangeDevice.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Range Device of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ILAPort.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The ILAPort of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.RingPattern.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Ring Pattern of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.CreateDate.ToString, False, GetType(Date), p_fieldDescription:="The Create Date of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.CreateWho.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Create Who of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.SortKey.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Sort Key of the directory line (named by the client's set management)."))
            ' 1 marks a line listed as assigned (018 DirectoryNumberAssigned lists the lines with it set).
            m_DbFields.Add(New DBField(TableName, Fields.DirectoryLineGUIDV2.ToString, False, GetType(Int16), p_fieldDescription:="1 when the line is listed as an assigned directory number."))
            m_DbFields.Add(New DBField(TableName, Fields.CallForwardAllNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Call Forward All Number of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.CallForwardBusyNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Call Forward Busy Number of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.CallForwardNoAnswerNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Call Forward No Answer Number of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.VoiceMailNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Voice Mail Number of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.NameKey.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Name Key of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.NetworkDirectoryNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Network Directory Number of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.PDAServiceTypeKey.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The PDAService Type Key of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.PDAProviderTypeKey.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The PDAProvider Type Key of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.AssignmentStatusKey.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Assignment Status Key of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.BilledName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Billed Name of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.ToneRingingPattern.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Tone Ringing Pattern of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.RingPatternName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Ring Pattern Name of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.UnicodeDisplay.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Unicode Display of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.SpecialComments.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Special Comments of the directory line (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.DirectoryLineTransSwitchGUID.ToString, False, GetType(Guid), p_fieldDescription:="The Directory Line Trans Switch GUID of the directory line (named by the client's set management)."))
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection

        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The field list is built once and cached. GetFields replaces m_DbFields with a
                ' new collection, so calling it again would throw away the cached fields.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Dim args As New ADOMod.BuildConstraintArgs
            args.Table = dsNew.Tables(TableName)
            ' GUID is unique across the table, and the constraint goes in the "Sets" file group.
            args.SetFieldsToIndex(Fn(DirectoryLine.Fields.GUID))
            args.FileGroup = "Sets"
            ADOMod.CreateUNIQUEConstraint(args)
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' This links each line to its dial plan number listing.
            NumberPlanListing.RelateToGuid(dsNew, Me.TableName, Fn(DirectoryLine.Fields.NumberPlanListingGUID))

            'whether we are using the above for cirsuits or just device tables,it is not always going to be just assigned to a link.  Sometimes, only a port is reserved for billing
            'and when they later make them official they will add circuits and fill in this gap.  ALSO - the primary dl guid is not only a DL guid.. so wouldn't need an index
            RelateToDirectoryMainGuid(dsNew, Me.TableName, Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), )
            ' Set button and line-properties GUIDs are foreign keys to their own tables.
            SetButton.RelateToSetButtonGuid(dsNew, Me.TableName, Fn(DirectoryLine.Fields.SetButtonGUID))
            DirectoryLineProperties.RelateToDirLinePropsGUID(dsNew, Me.TableName, Fn(DirectoryLine.Fields.DirLinePropsGUID), )
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The self-reference made above gets a plain non-unique index so lines can be found by
            ' their primary listing.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID))
            Dim args As New ADOMod.BuildIndexArgs
            args.Table = dsNew.Tables(Me.TableName)
            ' The included NumberPlanListingGUID lets a lookup by set button return the number
            ' from the index alone.
            args.SetFieldsToIndex(Fn(DirectoryLine.Fields.SetButtonGUID))
            args.SetAdditionalIncludeFieldsInIndex(Fn(DirectoryLine.Fields.NumberPlanListingGUID))
            ADOMod.CreateIndexNonUnique(args)

            Dim args2 As New ADOMod.BuildIndexArgs
            args2.Table = dsNew.Tables(Me.TableName)
            ' NumberPlanListingGUID comes first, so a search on the number alone can use this
            ' index. Including SetButtonGUID covers lookups that need the button too.
            args2.SetFieldsToIndex(Fn(DirectoryLine.Fields.NumberPlanListingGUID), Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID))
            args2.SetAdditionalIncludeFieldsInIndex(Fn(DirectoryLine.Fields.SetButtonGUID))
            ADOMod.CreateIndexNonUnique(args2)

        End Sub
        ReadOnly Property Fn(WhichField As DirectoryLine.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' This returns the stored PermName rather than the enum name. With
                ' IncludeTableInName, a table "T" and a field "GUID" give "T.GUID".
                Dim name = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then name = TableName & "." & name
                Return name
            End Get
        End Property
        Default Public ReadOnly Property DBFieldItem(WhichField As DirectoryLine.Fields) As DBField
            Get
                ' Fields are found by enum member name, so every Fields member used here needs a
                ' DBField of the same name added in GetFields.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public Function SQLJoin(WhichField As DirectoryLine.Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' This creates a foreign key from the given table's field to this table's GUID. Delete and
        ''' update default to Rule.None, so changing a directory line does nothing to the rows that
        ''' reference it.
        ''' </summary>
        Friend Shared Sub RelateToDirectoryMainGuid(p_dsNew As DataSet, p_TableToRelate As String, p_DirectoryMainGUIDFieldToRelate As String, Optional deleteRule As System.Data.Rule = Rule.None, Optional updateRule As System.Data.Rule = Rule.None)
            Dim ict As New DirectoryLine
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ict.TableName, p_DirectoryMainGUIDFieldToRelate, ict.Fn(DirectoryLine.Fields.GUID), deleteRule, "", updateRule)
        End Sub
        ''' <summary>
        ''' This relates by this table's GUID and carries NumberPlanListingGUID as the extra field.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim ict As New DirectoryLine
            Return New DBField.SchemaRelationship(ict, DirectoryLine.Fields.GUID.ToString, {DirectoryLine.Fields.NumberPlanListingGUID.ToString})
        End Function

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ReadOnly Property Description As String
            Get
                Return "Identifes Dial Plan Number, Extension for a Directory Line, the Switch, Hunt Group, Port, Customer Group, and Customer Subgroup.  " & _
                    "Provides the Class of Service, Class of Restriction, Troulbe Restoration Priority, Yearly Audit Date and Time, Installation Date and Time, and Information " & _
                    "regarding the Hunt Line. Also Establishes whether a Directory Line is Offical orUnoffical for Billing Purpoaes."
            End Get
        End Property

        ''' <summary>
        ''' Choices come from the Publish_Options enum, and any new option must fit in the Byte
        ''' column.
        ''' </summary>
        Shared Function PublishStatusDropDown() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
        End Function

        ''' <summary>
        ''' Entries with a second name map an old column to a current field. Those names come from
        ''' the Fields enum, so renaming an enum member changes the target column.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            GetChanges = New List(Of ChangeSchemaItem)
            GetChanges.Add(New ChangeSchemaItem("Organization_GUID", #9/3/2009#))
            GetChanges.Add(New ChangeSchemaItem("Display_Name", Fields.Public_Display_Name.ToString, #12/17/2009#))
            GetChanges.Add(New ChangeSchemaItem("PrimaryDirectoryLineListing", Fields.PrimaryDirectoryLineListingGUID.ToString, #6/21/2010#))
            GetChanges.Add(New ChangeSchemaItem("MARP", #1/7/2011#))
            GetChanges.Add(New ChangeSchemaItem("Official", #6/22/2011#))
        End Function
    End Class
End Namespace
