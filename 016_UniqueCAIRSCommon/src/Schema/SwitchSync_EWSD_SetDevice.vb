' Describes the SwitchSync_EWSD_SetDevice table to the schema framework, which holds set-device
' rows compared between CAIRS and an EWSD switch. Besides the IClsDatabaseSchema and
' IClsDataDefinition members shared with the port schema, it implements IClsChangedSchema, whose
' GetChanges lists earlier column names tied to the current layout. GetFields builds the column
' list on the first read of DBFields and caches it in m_DbFields. DBFieldItem, Fn and SQLJoin all
' resolve the nested Fields enum through that cache by member name. The constraint methods need a
' DataSet that already holds a table named TableName.
Imports Unique.Utilities
Imports Utility

Namespace Schema
    Public Class SwitchSync_EWSD_SetDevice
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
#Region "IMPLEMENTED INTERFACES"
        ''' <summary>
        ''' Public constant naming the table. TableName, qualified names from Fn and SQLJoin, and
        ''' the table argument of every DBField come from it.
        ''' </summary>
        Public Const TblName As String = "SwitchSync_EWSD_SetDevice"
        ''' <summary>
        ''' Returns a new MetaSchemaProperties on every call, with the single action class
        ''' SwitchSyncProject.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ORd As New Meta.DBSchema.MetaSchemaProperties
            ORd.ActionClass.Add("SwitchSyncProject")
            Return ORd
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Cache behind DBFields. It is Nothing until the first read of DBFields and is reused
        ''' after that.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Columns are added in a different order from the Fields enum, for example
        ''' Set_Name_In_Switch is third in the enum but comes after the button fields here. Lookups
        ''' go by name, so that order does not matter to DBFieldItem. Each key is Fields.X.ToString,
        ''' so renaming an enum member renames its column.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID alone uses DbFieldDefault.None. CreateTableConstraints makes it unique.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.GUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.None))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.SwitchGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="Since this table can hold data for multiple EWSD switches, this field will be used to track specifically which switch this row of data pertains to"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DataSame.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field marks the comparision of the data from cairs with the switch. If value is True the row will be placed in the In Sync grouping if value is False or NULL the row will be plcaed in Out of Sync "))

            ' The size of 40 matches Port_Name in SwitchSync_EWSD_Port, so a port name that fits
            ' one table fits the other.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Port_Name.ToString, True, GetType(String), 40, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the Port Name the Set Device is assigned to"))
            ' Byte column shown through the card-type dropdown from PortDetail. The later
            ' Card_Type column is also Byte but is declared without a dropdown.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Set_Category.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This is the card type of the Port", p_dropdownClass:=PortDetail.DropdownManagerForCardType()))
            ' Size 40, the same size given to RemoteDirectoryNumber further down.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Directory_Number.ToString, True, GetType(String), 40, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the Directory Numbers that are going on the Set Device"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.SetTypeGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the GUID of the Set Type this Set Device belongs to"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.SetMainGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the GUID of the SetMain record, if the record added in comes from Cairs"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Set_Name_In_Switch.ToString, False, GetType(String), 50, DbFieldDefault.NowCreate, p_fieldDescription:="This is the switch name of Set Type this Set Device belongs to"))
            ' Byte columns hold 0 to 255. A button number of 300, or an appearance number past 255
            ' on the next column, cannot be stored.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Button_Number.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field is the button number related to the Directory Number that will be assigned to this Set Device"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Call_Appearance_Number.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field is the appearance number of the Directory Number on the button number that will be assigned to this Set Device"))
            ' No size is passed for this string, unlike the sized strings such as FKMName, which
            ' is 50.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Manufacturer_Feature_Name.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds all the Features that will be assigned to the Main Listed Number of this Set Device"))

            ' Each of these three columns passes a relationship from the matching GUIDRelationship
            ' builder as the seventh argument, tying the GUID to the SwitchLineClassCode,
            ' SwitchClassOfService or SwitchClassOfRestriction schema.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LineClassCodeGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, SwitchLineClassCode.GUIDRelationship(""), p_fieldDescription:="This field hold the Line Class Code GUID for the Main Listed Number on this Set Device"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LCCAccessGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, SwitchClassOfService.GUIDRelationship(""), p_fieldDescription:="This field hold the Line Class Code Access"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LCCRestrictionGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, SwitchClassOfRestriction.GUIDRelationship(""), p_fieldDescription:="This field hold the Line Class Code Restriction"))

            ' These use the same three builders as the columns above but pass their own label to
            ' each. Two relationships on the same target are therefore built with different
            ' labels.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DataLineClassCodeGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, SwitchLineClassCode.GUIDRelationship("Data Line Class Code"), p_fieldDescription:="This field hold the Data Line Class Code GUID for the Main Listed Number on this Set Device"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DataLCCAccessGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, SwitchClassOfService.GUIDRelationship("Data Class Of Service"), p_fieldDescription:="This field hold the Data Line Class Code Access"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DataLCCRestrictionGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, SwitchClassOfRestriction.GUIDRelationship("Data Class Of Restriction"), p_fieldDescription:="This field hold the Data Line Class Restriction"))

            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.FKMName.ToString, False, GetType(String), 50, DbFieldDefault.NowCreate, p_fieldDescription:="This is the Feature Key Map Name that belongs on this Set Device"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Call_Pickup_Group.ToString, False, GetType(String), 25, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the Call Pick Up group for the Main Listed Number on this Set Device"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Intercom_Group.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds all the Intercom groups that go on the various buttons belonging to this Set Device"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.CXGRP.ToString, False, GetType(String), 20, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the Centrex Group Number (CXGRP) for the Main Listed Number on this Set Device"))
            ' Integer rather than Byte, so RAX values above 255 fit.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.RAX.ToString, False, GetType(Integer), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the RATE AREA INDEX (RAX) for the Main Listed Number on this Set Device"))

            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Ring_Type.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the RingType"))

            ' Stored as Byte with no dropdown attached.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Set_Manufacturer.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the Set Manufacturer value for the Set Type that this Set Device belongs to"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Status.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="Status marker, determines how to deal with record during import."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Notes.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="Tracks reasons why data is out of sync."))
            ' Limited to 10 characters. Longer action codes do not fit.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Action.ToString, False, GetType(String), 10, DbFieldDefault.NowCreate, p_fieldDescription:="The switch action code of this row (MS marks a modify-set row)."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.ButtonGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The CAIRS set button this switch row was matched to."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Card_Type.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The card type of the port the set device is on."))
            ' DataStatus and the DataSyncStatus column after it are both Byte columns.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DataStatus.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The import data status of this row (a DataSync.SwitchDataStatus value)."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DataSyncStatus.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The sync status of this row (a DataSync.SwitchDataStatus value)."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DeviceName.ToString, False, GetType(String), 50, DbFieldDefault.NowCreate, p_fieldDescription:="The device name of the set in the switch."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DirectoryNumberGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The CAIRS directory number matched to this row."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.ErrorInLink.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The message of an error found while linking this row to CAIRS records."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Error_Desc_.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The error description reported for this row."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.KF.ToString, False, GetType(String), 50, DbFieldDefault.NowCreate, p_fieldDescription:="The key feature of this row in the switch report."))
            ' The LastSync columns from here to LastSyncSwitchTerminationCheckout record the state
            ' seen at the last sync. Index fields are Byte, object references are Guid, and the
            ' rest are String with no size passed.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncButtonIndex.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The button number of the set at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncDevGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The set device GUID at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncParentButtonIndex.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The parent button number at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncPortGuid.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The port GUID at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncSupressProtection.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="Whether protection was suppressed at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchButtonGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The switch button GUID at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchPhysicalTerminationPoint.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The physical termination point at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchSetGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The switch set GUID at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchTC.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The translation code at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.LastSyncSwitchTerminationCheckout.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The termination checkout at the last sync."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.MDFData.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The main distribution frame data of the set in the switch report."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.MpNode.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The MP node of the set in the switch report."))
            ' Byte column, so the count ranges from 0 to 255.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Number_Of_Side.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The number of sides of the set device."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.ParentButtonGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The parent button of this row."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Port_Shelf.ToString, False, GetType(String), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The shelf of the port in the switch report."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.RemoteDirectoryNumber.ToString, False, GetType(String), 40, DbFieldDefault.NowCreate, p_fieldDescription:="The remote directory number of the set."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Sent.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="Whether this row has been sent to the switch."))
            ' Integer, so sequence numbers are not bound by the Byte range used for the button
            ' columns.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Seq_Nbr.ToString, False, GetType(Integer), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The sequence number of the row in the switch report."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.SetType_int.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="The set type of the row as reported by the switch."))
            ' The columns from here to Equipped use blank positional arguments, leaving size and
            ' default to the constructor. The description is passed in the tenth position.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Floor_GUID.ToString, False, GetType(Guid), , , , , , "Floor of the CAIRS set device on the compared port (EWSD set device comparison)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Floor_GUID_Difference.ToString, False, GetType(Guid), , , , , , "Floor value kept when the two sides differ (EWSD set device comparison)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.OFCV.ToString, False, GetType(Guid), , , , , , "OFCV of the compared row"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Port_Type.ToString, False, GetType(Guid), , , , , , "Port type of the compared row"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.MAC_GUID.ToString, False, GetType(Guid), , , , , , "MAC of the compared row"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.MAC_GUID_Difference.ToString, False, GetType(Guid), , , , , , "MAC value kept when the two sides differ"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Record_Channel_Options.ToString, False, GetType(Byte), , , , , , "Channel options of the compared row"))
            ' A Boolean that records which side, CAIRS or the switch dump, a row was built from. A
            ' Null value is not tied to either side by this schema.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.FromCairs.ToString, False, GetType(Boolean), , , , , , "True when the row was built from the CAIRS side, False when from the switch dump"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Equipped.ToString, False, GetType(Boolean), , , , , , "True when the port card type counts as equipped"))

            ' The columns from here to the end of GetFields pass only a description by name, with
            ' no size or default.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.DN2.ToString, False, GetType(Byte), p_fieldDescription:="Button number of the switch set row (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.MainExtenion.ToString, False, GetType(String), p_fieldDescription:="Main listed extension of the switch set (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Position.ToString, False, GetType(String), p_fieldDescription:="Port position of the switch set (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.PortNumber.ToString, False, GetType(String), p_fieldDescription:="Port number of the switch set row; empty for a button row (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.RelatedSwitchSyncSetMainGUID.ToString, False, GetType(Guid), p_fieldDescription:="The switch sync set the row belongs to (named by the client's switch sync import)"))
            ' Byte column. The value 2 carries the meaning given in the description, and no other
            ' values are defined here.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.SwitchSyncSetType.ToString, False, GetType(Byte), p_fieldDescription:="2 when the import modifies an existing CAIRS set (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.IsAnalog.ToString, False, GetType(Byte), p_fieldDescription:="Analog (1) or digital set (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.IsButtonCreated.ToString, False, GetType(Boolean), p_fieldDescription:="True once the import created the button (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Is_Button_Created_Attribute.ToString, False, GetType(String), p_fieldDescription:="Button created attribute of the switch set (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Directory_Extension.ToString, False, GetType(String), p_fieldDescription:="Directory number of the button (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Set_Type.ToString, False, GetType(String), p_fieldDescription:="Set type of the switch set (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Volume_Provisioned.ToString, False, GetType(String), p_fieldDescription:="Volume provisioned attribute (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Ticket_Phase.ToString, False, GetType(String), p_fieldDescription:="Ticket phase (named by the client's switch sync import)"))
            ' DateTime columns. This one, In_Service_Date and Purged_Date are the only date-typed
            ' columns in the table.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Termination_Date.ToString, False, GetType(DateTime), p_fieldDescription:="Termination date (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.In_Service_Date.ToString, False, GetType(DateTime), p_fieldDescription:="In service date (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Purged_Date.ToString, False, GetType(DateTime), p_fieldDescription:="Purged date (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Scre_Usage.ToString, False, GetType(String), p_fieldDescription:="Screen usage (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.CCS7_Link_Set.ToString, False, GetType(String), p_fieldDescription:="CCS7 link set (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Add_Equips_Listing.ToString, False, GetType(String), p_fieldDescription:="Additional equipment listing (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Button_Labels.ToString, False, GetType(String), p_fieldDescription:="Button labels (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Incomplete_Attribute.ToString, False, GetType(String), p_fieldDescription:="Incomplete attribute (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.On_Order_Attribute.ToString, False, GetType(String), p_fieldDescription:="On order attribute (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Primary_Request_Type_Attribute.ToString, False, GetType(String), p_fieldDescription:="Primary request type attribute (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_SetDevice.Fields.Secondary_Dir_Line_Listing.ToString, False, GetType(String), p_fieldDescription:="Secondary directory line listing (named by the client's switch sync import)"))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' A new list is built on each call. Two-name items pair an earlier column name with one in
        ''' the current list, Set_Name_In_Switch and Set_Category. One-name items give a name alone,
        ''' such as Line_Class_Code, that GetFields no longer defines. Each item carries a
        ''' timestamp.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ORd As New List(Of ChangeSchemaItem)
            ORd.Add(New ChangeSchemaItem("Set_Type_Name", "Set_Name_In_Switch", New DateTime(2009, 6, 23, 0, 0, 0)))
            ORd.Add(New ChangeSchemaItem("Card_Type", "Set_Category", New DateTime(2010, 1, 21, 0, 0, 0)))
            ORd.Add(New ChangeSchemaItem("Line_Class_Code", New DateTime(2010, 7, 9, 0, 0, 0)))
            ORd.Add(New ChangeSchemaItem("LCC_Access", New DateTime(2010, 7, 9, 0, 0, 0)))
            ORd.Add(New ChangeSchemaItem("LCC_Restriction", New DateTime(2010, 7, 9, 0, 0, 0)))
            ORd.Add(New ChangeSchemaItem("Data_Line_Class_Code", New DateTime(2010, 7, 9, 0, 0, 0)))
            ORd.Add(New ChangeSchemaItem("Data_LCC_Access", New DateTime(2010, 7, 9, 0, 0, 0)))
            ORd.Add(New ChangeSchemaItem("Data_LCC_Restriction", New DateTime(2010, 7, 9, 0, 0, 0)))
            Return ORd
        End Function

        ''' <summary>
        ''' Calls GetFields only while m_DbFields is Nothing. After that, every read returns the
        ''' same collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' dsNew must already hold a table named TableName. The unique constraint goes on the
        ''' column named by Fn(Fields.GUID).
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(SwitchSync_EWSD_SetDevice.Fields.GUID))
        End Sub
        ''' <summary>
        ''' Ties SwitchGUID to the Switch schema with System.Data.Rule.Cascade for both rule
        ''' arguments. In ADO.NET, that rule carries a parent row's change or removal to the child
        ''' rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub
        ''' <summary>
        ''' No indexes are created for this table. Only the constraints above apply.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
        ''' <summary>
        ''' Default property, so instance(Fields.X) returns that DBField. The lookup uses the
        ''' member's name, not its number.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSync_EWSD_SetDevice.Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the field's PermName, prefixed with TableName and a dot when asked. For example,
        ''' with a PermName of Port_Name and True, the result is
        ''' SwitchSync_EWSD_SetDevice.Port_Name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchSync_EWSD_SetDevice.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim S As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then S = TableName & "." & S
                Return S
            End Get
        End Property
        ''' <summary>
        ''' Builds the qualified column name, then Operator, then Value exactly as given, so callers
        ''' supply any quoting Value needs.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchSync_EWSD_SetDevice.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' No spacing is inserted. For example, (Sent, "=", "1") gives the qualified Sent
            ' column followed directly by =1, so callers include spaces in Operator if they need
            ' them.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Always True for this table.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Fixed text describing the table, returned as-is.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "This table holds all Set Device data that has been compared in Cairs to a EWSD switch"
            End Get
        End Property

#End Region
        'COLUMN CONSTANTS
        Public Enum Fields
            ''' <summary>
            ''' Numbering starts at 0 and each later member counts up by one. Inside this file, only
            ''' the names are used, as column keys.
            ''' </summary>
            GUID = 0
            SwitchGUID 'Since this table can hold data for multiple EWSD switches, this field will be used to track specifically
            'which switch this row of data pertains to
            Set_Name_In_Switch 'This is the switch name of Set Type this Set Device belongs to
            Set_Category 'This is the card type of the Port
            Directory_Number 'This field holds the Directory Numbers that are going on the Set Device
            SetTypeGUID 'This field holds the GUID of the Set Type this Set Device belongs to
            Set_Manufacturer 'This field holds the Set Manufacturer value for the Set Type that this Set Device belongs to
            SetMainGUID 'This field holds the GUID of the SetMain record, if the record added in comes from Cairs
            Port_Name 'This field holds the Port Name the Set Device is assigned to

            Button_Number 'This field is the button number related to the Directory Number that will be assigned to this Set Device
            Call_Appearance_Number 'This field is the appearance number of the Directory Number on the button number that will be assigned to this Set Device
            Manufacturer_Feature_Name 'This field holds all the Features that will be assigned to the Main Listed Number of this Set Device

            ''' <summary>
            ''' Voice line-class columns. The three Data members that follow hold the data-side
            ''' values.
            ''' </summary>
            LineClassCodeGUID
            LCCAccessGUID
            LCCRestrictionGUID

            DataLineClassCodeGUID
            DataLCCAccessGUID
            DataLCCRestrictionGUID

            FKMName 'This is the Feature Key Map Name that belongs on this Set Device
            Call_Pickup_Group 'This field holds the Call Pick Up group for the Main Listed Number on this Set Device
            Intercom_Group 'This field holds all the Intercom groups that go on the various buttons belonging to this Set Device
            CXGRP 'This field holds the Centrex Group Number (CXGRP) for the Main Listed Number on this Set Device
            RAX 'This field holds the RATE AREA INDEX (RAX) for the Main Listed Number on this Set Device

            Ring_Type 'This field holds the RingType
            Status 'Status marker, determines how to deal with record during import.
            Notes
            DataSame
            Action
            ButtonGUID
            Card_Type
            DataStatus
            DataSyncStatus
            DeviceName
            DirectoryNumberGUID
            ErrorInLink
            Error_Desc_
            KF
            LastSyncButtonIndex
            LastSyncDevGUID
            LastSyncParentButtonIndex
            LastSyncPortGuid
            LastSyncSupressProtection
            LastSyncSwitchButtonGUID
            LastSyncSwitchPhysicalTerminationPoint
            LastSyncSwitchSetGUID
            LastSyncSwitchTC
            LastSyncSwitchTerminationCheckout
            MDFData
            MpNode
            Number_Of_Side
            ParentButtonGUID
            Port_Shelf
            RemoteDirectoryNumber
            Sent
            Seq_Nbr
            SetType_int
            Floor_GUID
            Floor_GUID_Difference
            OFCV
            Port_Type
            MAC_GUID
            MAC_GUID_Difference
            Record_Channel_Options
            FromCairs
            Equipped
            ' Columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
            DN2
            MainExtenion
            Position
            PortNumber
            RelatedSwitchSyncSetMainGUID
            SwitchSyncSetType
            IsAnalog
            IsButtonCreated
            Is_Button_Created_Attribute
            Directory_Extension
            Set_Type
            Volume_Provisioned
            Ticket_Phase
            Termination_Date
            In_Service_Date
            Purged_Date
            Scre_Usage
            CCS7_Link_Set
            Add_Equips_Listing
            Button_Labels
            Incomplete_Attribute
            On_Order_Attribute
            Primary_Request_Type_Attribute
            Secondary_Dir_Line_Listing
        End Enum

    End Class

End Namespace
