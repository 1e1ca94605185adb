' Resolves EWSD switch line class codes to database records during import and writes readable
' entries to the switch sync import log when records are saved. PopulateAccessRestriction changes
' a set-device DataTable in place. For each row's voice and data line class codes, it looks up the
' switch's line class code record, or creates it together with its class of service and class of
' restriction, and writes the resulting GUIDs back into the row. Do_AddToImportLog reads its
' inputs from a ModelState hash table and builds a "Field = value" message from the first data row
' according to the sync type. It then appends and saves that message as a new log row, stamped
' with the user name found through m_UserPrivs. The two-argument save overload sets m_UserPrivs
' before delegating.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports GuidHelper = Unique.Utilities.GuidHelper

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region "Importing"

    ''' <summary>
    ''' Modifies the rows of dtEWSDSetDevice in place. The table must already hold the class of
    ''' service and class of restriction columns and the "_TEMP" line class code columns, because
    ''' the DataRow indexer throws for a column name it does not know.
    ''' </summary>
    Private Sub PopulateAccessRestriction(ByRef dtEWSDSetDevice As DataTable, ByVal switchGUID As Guid)
        Dim lineClassCode As String
        Dim dataLineClassCode As String

        ' Used only to turn schema field enums into column names through Fn. No data is read from
        ' it.
        Dim newSwitchReportsEWSDSetDevice As New SwitchReports_EWSD_SetDevice

        Dim dt As DataTable
        ' Like newSwitchReportsEWSDSetDevice, this instance only supplies column names for reading
        ' the lookup results.
        Dim newSwitchLineClassCode As New Common.Schema.SwitchLineClassCode

        ' Each of these GUIDs is reassigned for a row before that row is written, so no value from
        ' an earlier row reaches a later row's columns.
        Dim switchLineClassCodeGUID As Guid
        Dim CODGUID As Guid
        Dim cLOSGUID As Guid

        Dim dataSwitchLineClassCodeGUID As Guid
        Dim dataCODGUID As Guid
        Dim dataCLOSGUID As Guid

        ' Shared by the voice and data branches. It is set just before each
        ' CreateNewSwitchLineClassCode call that uses it.
        Dim lineClassCodeType As String

        'Look up or create the line class codes with their class of service and class of restriction.
        For Each row As DataRow In dtEWSDSetDevice.Rows
            ' CType of a DBNull cell to String throws, so both code columns must hold strings. An
            ' empty string marks a row without that code.
            lineClassCode = CType(row(SwitchReportParser.EWSD.FullSwitchDump.FinalOutputFields.LineClassCode.ToString), String)
            dataLineClassCode = CType(row(SwitchReportParser.EWSD.FullSwitchDump.FinalOutputFields.DataLineClassCode.ToString), String)

            ' With an empty voice code, the lookup is skipped and the row's voice GUID columns
            ' keep whatever they already held.
            If lineClassCode <> "" Then

                ' Looks up the code within this switch only, so the same code text on another
                ' switch resolves to a different record.
                dt = GetSwitchLineClassCode_SwitchGUID_LCC(switchGUID, lineClassCode)

                ' When the lookup returns rows, only the first is used. Its own GUID, class of
                ' service and class of restriction are read, and nothing is created.
                If dt.Rows.Count <> 0 Then
                    switchLineClassCodeGUID = CType(dt.Rows(0)(newSwitchLineClassCode.Fn(Common.Schema.SwitchLineClassCode.Fields.GUID)), Guid)
                    cLOSGUID = CType(dt.Rows(0)(newSwitchLineClassCode.Fn(Common.Schema.SwitchLineClassCode.Fields.ClassOfServiceGUID)), Guid)
                    CODGUID = CType(dt.Rows(0)(newSwitchLineClassCode.Fn(Common.Schema.SwitchLineClassCode.Fields.ClassOfRestrictionGUID)), Guid)
                Else
                    ' The class of service and class of restriction are fetched or created before
                    ' the line class code record, because that new record is stored with both of
                    ' their GUIDs.
                    cLOSGUID = GetSwitchClassOfServiceOrCreate(switchGUID, lineClassCode)
                    CODGUID = GetSwitchClassOfRestrictionOrCreate(switchGUID, lineClassCode)
                    ' The station type stored on the new record is derived from the code text by
                    ' LookUpLCCStationType.
                    lineClassCodeType = LookUpLCCStationType(lineClassCode)
                    ' The GUID is generated here rather than read back after the insert, so the
                    ' same value can be written straight into the row below.
                    switchLineClassCodeGUID = Guid.NewGuid
                    CreateNewSwitchLineClassCode(switchLineClassCodeGUID, switchGUID, lineClassCode, cLOSGUID, CODGUID, lineClassCodeType)
                End If

                ' The line class code GUID goes into a column named after the schema field plus
                ' "_TEMP". The class of service and class of restriction GUIDs go into columns
                ' named exactly after their fields.
                row(newSwitchReportsEWSDSetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.SwitchLineClassCodeGUID) & "_TEMP") = switchLineClassCodeGUID
                row(newSwitchReportsEWSDSetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.ClassOfServiceGUID)) = cLOSGUID
                row(newSwitchReportsEWSDSetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.ClassOfRestrictionGUID)) = CODGUID
            End If

            ' The data code repeats the voice steps independently with the data-prefixed columns.
            ' A row can carry either code, both or neither, and each is resolved separately.
            If dataLineClassCode <> "" Then
                dt = GetSwitchLineClassCode_SwitchGUID_LCC(switchGUID, dataLineClassCode)

                If dt.Rows.Count <> 0 Then
                    dataSwitchLineClassCodeGUID = CType(dt.Rows(0)(newSwitchLineClassCode.Fn(Common.Schema.SwitchLineClassCode.Fields.GUID)), Guid)
                    dataCLOSGUID = CType(dt.Rows(0)(newSwitchLineClassCode.Fn(Common.Schema.SwitchLineClassCode.Fields.ClassOfServiceGUID)), Guid)
                    dataCODGUID = CType(dt.Rows(0)(newSwitchLineClassCode.Fn(Common.Schema.SwitchLineClassCode.Fields.ClassOfRestrictionGUID)), Guid)
                Else
                    dataCLOSGUID = GetSwitchClassOfServiceOrCreate(switchGUID, dataLineClassCode)
                    dataCODGUID = GetSwitchClassOfRestrictionOrCreate(switchGUID, dataLineClassCode)
                    lineClassCodeType = LookUpLCCStationType(dataLineClassCode)
                    dataSwitchLineClassCodeGUID = Guid.NewGuid
                    CreateNewSwitchLineClassCode(dataSwitchLineClassCodeGUID, switchGUID, dataLineClassCode, dataCLOSGUID, dataCODGUID, lineClassCodeType)
                End If

                ' As on the voice side, only the line class code GUID uses the "_TEMP" column
                ' name.
                row(newSwitchReportsEWSDSetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.DataSwitchLineClassCodeGUID) & "_TEMP") = dataSwitchLineClassCodeGUID
                row(newSwitchReportsEWSDSetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.DataClassOfServiceGUID)) = dataCLOSGUID
                row(newSwitchReportsEWSDSetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.DataClassOfRestrictionGUID)) = dataCODGUID
            End If
        Next


    End Sub

#End Region

#Region "Saving"

    ''' <summary>
    ''' Writes an entry to the switch sync import log that describes the synced record.
    ''' Throws an error for sync types that cannot be logged.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Do_AddToImportLog(ByVal p_modelState As ModelState) As Boolean
        'Below code has components copied from SwitchSync functions
        'Please keep them in sync
        Dim newSyncImportLog As New Schema.SwitchSyncImportLog()

        ' Starts empty. Each sync branch prefixes "DELETED RECORD: " when the delete flag is set,
        ' except the remote DN branch, which never adds it.
        Dim l_message As String = ""
        ' Reads m_UserPrivs, so the user privileges must be set before this runs. The two-argument
        ' save overload below does that. Only UserName is used, for the log row.
        Dim fullUserList As DTO.Table.UserLookup.DTOBasic = GetUserDetails(m_UserPrivs.UserGUID)
        ' All inputs come from the ModelState hash table under the keys "DELETE", "SyncType",
        ' "DataTable", "SwitchGUID" and "switchType". A missing Byte key converts to 0, which
        ' matches no branch and ends in an exception.
        Dim delete As Boolean = CType(p_modelState.HashTable("DELETE"), Boolean)
        Dim syncType As Byte = CType(p_modelState.HashTable("SyncType"), Byte)
        Dim dtData As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
        Dim remoteDNSync As Boolean
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim switchType As Byte = CType(p_modelState.HashTable("switchType"), Byte)

        ' Only switchType 1 is described. Any other switch type goes straight to the exception at
        ' the end without touching the data table.
        If switchType = 1 Then
            ' Set devices
            If syncType = 102 Then
                Dim dtSetDevice As New Schema.View.SwitchSyncNSetDeviceList
                ' Only the first row of the data table is described, so an empty table fails at
                ' this index.
                Dim r As DataRow = dtData.Rows(0)
                ' "remoteDNSync" is read only for set devices. When true, the entry records just
                ' the directory number instead of the full device description.
                remoteDNSync = CType(p_modelState.HashTable("remoteDNSync"), Boolean)
                If remoteDNSync Then
                    Dim DN As String = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number)), String)
                    ' For directory number 1000, this yields "REMOTE DN: RemoteDirectoryNumber =
                    ' 1000". The label is the enum member name.
                    l_message = "REMOTE DN: " & Schema.SwitchSync_EWSD_SetDevice.Fields.RemoteDirectoryNumber.ToString() & " = " & DN
                Else
                    Dim siteGUID As Guid = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SiteGUID)), Guid)
                    Dim siteType As String = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SiteType)), String)
                    Dim DN As String = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number)), String)
                    Dim setTemplateGUID As Guid = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SetTemplateGUID)), Guid)
                    ' The set type is not a column of the row. It is derived from the row's set
                    ' template GUID and then used to fetch the set type name.
                    Dim setTypeGUID As Guid = GetSetTypeFromSetTemplate(setTemplateGUID)
                    Dim rebootPriority As Byte = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.RebootPriority)), Byte)
                    Dim priorityMode As String = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PriorityMode)), String)
                    ' The group and data line class code columns go through
                    ' GuidHelper.ObjectToGuid rather than CType. The checks against Guid.Empty
                    ' further down drop any of them that come back empty.
                    Dim ringingGroup As Guid = GuidHelper.ObjectToGuid(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.RingingGroup)))
                    Dim billingGroup As Guid = GuidHelper.ObjectToGuid(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.BillingGroup)))
                    Dim hotlineGroup As Guid = GuidHelper.ObjectToGuid(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.HotlineGroup)))
                    Dim dataSwitchLCCGUID As Guid = GuidHelper.ObjectToGuid(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DataSwitchLineClassCodeGUID)))

                    ' These defaults stand for "not present". A DBNull cell leaves its value
                    ' empty, and the empty value then keeps that field out of the message.
                    Dim ocaCaptionText As String = ""
                    Dim ocaButtonLabel As String = ""
                    Dim cosGUID As String = ""
                    Dim InvestigationAlert As String = ""
                    Dim IncomingCoverageNumberOfRings As Integer
                    Dim OutgoingCoverageCustomMessage As String = ""

                    If Not r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.OCACaptionText)) Is System.DBNull.Value Then ocaCaptionText = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.OCACaptionText)), String)
                    If Not r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.OCAButtonLabel)) Is System.DBNull.Value Then ocaButtonLabel = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.OCAButtonLabel)), String)
                    ' The SwitchLineTypeGUID column is kept as text under the name cosGUID and
                    ' logged with the SwitchLineTypeGUID label.
                    If Not (r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchLineTypeGUID))) Is System.DBNull.Value Then cosGUID = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchLineTypeGUID)), String)
                    If Not (r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.InvestigationAlert))) Is System.DBNull.Value Then InvestigationAlert = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.InvestigationAlert)), String)
                    ' The ring count stays 0 when the cell is DBNull. For that reason the message
                    ' further down tests the cell for DBNull instead of testing the number, so a
                    ' stored 0 is still logged.
                    If Not (r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.IncomingCoverageNumberOfRings))) Is System.DBNull.Value Then IncomingCoverageNumberOfRings = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.IncomingCoverageNumberOfRings)), Integer)
                    If Not (r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.OutgoingCoverageCustomMessage))) Is System.DBNull.Value Then OutgoingCoverageCustomMessage = CType(r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.OutgoingCoverageCustomMessage)), String)

                    ' Set type, set template and site are looked up only to show names. When a
                    ' lookup returns no row, the name stays empty and the message shows the label
                    ' with nothing after " = ".
                    Dim dtSetType As DataTable = GetSetType_GUID(setTypeGUID)
                    Dim newSetType As New Schema.SetType
                    Dim setTypeName As String = "" ' Initialized with empty to avoid warning
                    If dtSetType.Rows.Count > 0 Then
                        Dim rSetType As DataRow = dtSetType.Rows(0)
                        setTypeName = CType(rSetType(newSetType.Fn(Schema.SetType.Fields.Set_Type_Name)), String)
                    End If

                    Dim dtSetTemplate As DataTable = GetSetTemplate_GUID(setTemplateGUID)
                    Dim newSetTemplate As New Schema.SetTemplate
                    Dim setTemplateName As String = ""
                    If dtSetTemplate.Rows.Count > 0 Then
                        Dim rSetTemplate As DataRow = dtSetTemplate.Rows(0)
                        setTemplateName = CType(rSetTemplate(newSetTemplate.Fn(Schema.SetTemplate.Fields.Template_Name)), String)
                    End If

                    Dim dtSite As DataTable = GetSite_GUID(siteGUID)
                    Dim newSite As New Schema.Site
                    Dim siteName As String = ""
                    If dtSite.Rows.Count > 0 Then
                        Dim rSite As DataRow = dtSite.Rows(0)
                        siteName = CType(rSite(newSite.Fn(Schema.Site.Fields.Site)), String)
                    End If

                    ' Create the message string
                    If delete Then
                        l_message = "DELETED RECORD: "
                    End If
                    ' The fixed part is always written in this order: site, site type, directory
                    ' number, set type name, template name and reboot priority. For example:
                    ' "DELETED RECORD: Site = A, SiteType = B, Directory_Number = 1000, ...".
                    l_message = l_message & Schema.Site.Fields.Site.ToString() & " = " & siteName
                    l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.SiteType.ToString() & " = " & siteType
                    l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number.ToString() & " = " & DN
                    l_message = l_message & ", " & Schema.SetType.Fields.Set_Type_Name.ToString() & " = " & setTypeName
                    ' The label comes from SetTemplate.Fields.Name, while the value shown was read
                    ' from the Template_Name column.
                    l_message = l_message & ", " & Schema.SetTemplate.Fields.Name.ToString() & " = " & setTemplateName
                    l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.RebootPriority.ToString() & " = " & CStr(rebootPriority)

                    ' New feature activations
                    If priorityMode <> "" Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.PriorityMode.ToString() & " = " & priorityMode
                    ' Each optional field is appended as ", Label = value" only when it holds a
                    ' value. A device with no groups set therefore produces just the fixed part.
                    If ringingGroup <> Guid.Empty Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.RingingGroup.ToString() & " = " & ringingGroup.ToString
                    If billingGroup <> Guid.Empty Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.BillingGroup.ToString() & " = " & billingGroup.ToString
                    If hotlineGroup <> Guid.Empty Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.HotlineGroup.ToString() & " = " & hotlineGroup.ToString
                    If dataSwitchLCCGUID <> Guid.Empty Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.DataSwitchLineClassCodeGUID.ToString() & " = " & dataSwitchLCCGUID.ToString
                    If ocaCaptionText <> "" Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.OCACaptionText.ToString() & " = " & ocaCaptionText
                    If ocaButtonLabel <> "" Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.OCAButtonLabel.ToString() & " = " & ocaButtonLabel
                    If cosGUID <> "" Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchLineTypeGUID.ToString() & " = " & cosGUID
                    If InvestigationAlert <> "" Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.InvestigationAlert.ToString() & " = " & InvestigationAlert
                    If Not r(dtSetDevice.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.IncomingCoverageNumberOfRings)) Is System.DBNull.Value Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.IncomingCoverageNumberOfRings.ToString() & " = " & CStr(IncomingCoverageNumberOfRings)
                    If OutgoingCoverageCustomMessage <> "" Then l_message = l_message & ", " & Schema.View.SwitchSyncNSetDeviceList.Fields.OutgoingCoverageCustomMessage.ToString() & " = " & OutgoingCoverageCustomMessage
                End If

                ' Port details
            ElseIf syncType = 100 Then
                Dim newPortDetail As New Schema.PortDetail
                Dim r As DataRow = dtData.Rows(0)
                ' Unlike the set-device branch, these casts have no DBNull checks. Every port
                ' detail column read here must hold a value, or the cast throws.
                Dim shelfDescription As String = CType(r(newPortDetail.Fn(Schema.PortDetail.Fields.ShelfDescription)), String)
                Dim cardType As Integer = CType(r(newPortDetail.Fn(Schema.PortDetail.Fields.Card_Type)), Integer)
                Dim modulePortDescription As String = CType(r(newPortDetail.Fn(Schema.PortDetail.Fields.ModulePortDescription)), String)
                Dim startOption As Integer = CType(r(newPortDetail.Fn(Schema.PortDetail.Fields.Start_Option)), Integer)
                Dim continuity As Boolean = CType(r(newPortDetail.Fn(Schema.PortDetail.Fields.Continuity)), Boolean)
                If delete Then
                    l_message = "DELETED RECORD: "
                End If
                l_message = l_message & Schema.PortDetail.Fields.ShelfDescription.ToString() & " = " & shelfDescription
                Dim modelIntVal As Integer = cardType
                ' The stored integer is used as an index into the enum's name array, which
                ' Enum.GetNames returns sorted by value. If the members are numbered 0, 1, 2 and
                ' so on, cardType 2 gives the third name. An index beyond the array throws.
                Dim modelTypeName As String = [Enum].GetNames(GetType(Schema.PortDetail.CardType)).GetValue(modelIntVal).ToString()
                l_message = l_message & ", " & Schema.PortDetail.Fields.Card_Type.ToString() & " = " & modelTypeName
                l_message = l_message & ", " & Schema.PortDetail.Fields.ModulePortDescription.ToString() & " = " & modulePortDescription
                Dim typeIntVal As Integer = startOption
                ' The start option is turned into a name by the same positional lookup, under the
                ' same numbering rule and range.
                Dim typeStatusName As String = [Enum].GetNames(GetType(Schema.PortDetail.StartOption)).GetValue(typeIntVal).ToString()
                l_message = l_message & ", " & Schema.PortDetail.Fields.Start_Option.ToString() & " = " & typeStatusName
                l_message = l_message & ", " & Schema.PortDetail.Fields.Continuity.ToString() & " = " & CStr(continuity)

                ' Key features
            ElseIf syncType = 101 Then
                Dim newKeyFeature As New Schema.View.SwitchSyncKeyFeatureList
                Dim r As DataRow = dtData.Rows(0)
                Dim m_ShelfDescription As String = CType(r(newKeyFeature.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.ShelfDescription)), String)
                ' The slot number is read as Int16, so the column's boxed value must convert to a
                ' 16-bit integer.
                Dim m_SlotNumber As Int16 = CType(r(newKeyFeature.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.SlotNumber)), Int16)
                Dim m_KeyDescription As String = CType(r(newKeyFeature.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.KeyDescription)), String)
                Dim m_FeatureActivation As String = CType(r(newKeyFeature.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.FeatureActivation)), String)
                Dim m_Continuity As Boolean = CType(r(newKeyFeature.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.Continuity)), Boolean)
                Dim m_Mapped As Boolean = CType(r(newKeyFeature.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.Mapped)), Boolean)
                Dim m_LEDType As Byte = CType(r(newKeyFeature.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.LEDType)), Byte)
                If delete Then
                    l_message = "DELETED RECORD: "
                End If

                l_message = l_message & Schema.View.SwitchSyncKeyFeatureList.Fields.ShelfDescription.ToString() & " = " & m_ShelfDescription
                l_message = l_message & ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.SlotNumber.ToString() & " = " & CStr(m_SlotNumber)
                ' The button type is always logged as Feature. It is a constant, not a value read
                ' from the row.
                l_message = l_message & ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.Button_Type.ToString() & " = " & Unique.DTO.Table.SetTypeButton.ButtonType.Feature.ToString()
                l_message = l_message & ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.KeyDescription.ToString() & " = " & m_KeyDescription
                l_message = l_message & ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.FeatureActivation.ToString() & " = " & m_FeatureActivation
                l_message = l_message & ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.Continuity.ToString() & " = " & CStr(m_Continuity)
                l_message = l_message & ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.Mapped.ToString() & " = " & CStr(m_Mapped)
                l_message = l_message & ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.LEDType.ToString() & " = " & CStr(m_LEDType)

                ' Hunt groups
            ElseIf syncType = 103 Then
                Dim newSwitchSync_EWSD_HuntGroup As New Schema.SwitchSync_EWSD_HuntGroup
                Dim r As DataRow = dtData.Rows(0)
                Dim DN As String = CType(r(newSwitchSync_EWSD_HuntGroup.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.Directory_Number)), String)
                ' Position is read as Integer and written with CStr, so position 3 appears as
                ' "Position = 3".
                Dim positionNumber As Integer = CType(r(newSwitchSync_EWSD_HuntGroup.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.Position)), Integer)
                Dim incomingPassword As String = CType(r(newSwitchSync_EWSD_HuntGroup.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.IncomingPassword)), String)
                Dim name As String = CType(r(newSwitchSync_EWSD_HuntGroup.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name)), String)

                If delete Then
                    l_message = "DELETED RECORD: "
                End If
                l_message = l_message & Schema.SwitchSync_EWSD_HuntGroup.Fields.Directory_Number.ToString() & " = " & DN
                l_message = l_message & ", " & Schema.SwitchSync_EWSD_HuntGroup.Fields.Position.ToString() & " = " & CStr(positionNumber)
                ' The password itself is not written to the log
                l_message = l_message & ", " & Schema.SwitchSync_EWSD_HuntGroup.Fields.IncomingPassword.ToString() & " = " & If(incomingPassword <> "", "********", "")
                l_message = l_message & ", " & Schema.SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name.ToString() & " = " & name
            Else
                ' Reached when switchType is 1 but syncType is not 100, 101, 102 or 103. No log
                ' row is written.
                Throw New UniqueException("Cannot update log with this sync type.")
            End If
        Else
            Throw New UniqueException("Cannot update log with this sync type.")
        End If
        ' Fetches the import log table for this sync type and switch. The new row is built from
        ' its columns and added to it, so the save below works on the same table.
        Dim dtSyncLogImport As DataTable = GetImportDetails(syncType, switchGUID)

        Dim dtRowNew As DataRow = dtSyncLogImport.NewRow
        ' Each entry gets a fresh GUID, so saving the same record twice produces two log entries.
        dtRowNew(newSyncImportLog.Fn(Schema.SwitchSyncImportLog.Fields.GUID)) = Guid.NewGuid
        dtRowNew(newSyncImportLog.Fn(Schema.SwitchSyncImportLog.Fields.SwitchGUID)) = switchGUID
        dtRowNew(newSyncImportLog.Fn(Schema.SwitchSyncImportLog.Fields.SyncType)) = syncType
        ' Stamped with the local clock through Now, not a UTC time.
        dtRowNew(newSyncImportLog.Fn(Schema.SwitchSyncImportLog.Fields.Date_Time)) = Now
        dtRowNew(newSyncImportLog.Fn(Schema.SwitchSyncImportLog.Fields.User_Name)) = fullUserList.UserName
        dtRowNew(newSyncImportLog.Fn(Schema.SwitchSyncImportLog.Fields.DataImported)) = l_message

        dtSyncLogImport.Rows.Add(dtRowNew)
        'Save new Switch sync log record for Import
        SaveImportLogChanges(dtSyncLogImport, syncType, switchGUID)
        ' Reaching this point means the row was added and the save call returned. Each failure
        ' path shown above surfaces as an exception rather than a False result.
        Return True

    End Function


    ''' <summary>
    ''' Keeps the user's privileges and saves the dump information to the switch sync log.
    ''' </summary>
    ''' <param name="modState">Contains the data table with the records to be saved.</param>
    ''' <param name="userPrivileges">Privileges of the current user.</param>
    ''' <remarks></remarks>
    Friend Sub Do_SaveDumpInfoToSwitchSyncLog_EWSD(ByVal modState As ModelState, _
                                                ByVal userPrivileges As Privileges)
        ' m_UserPrivs is assigned before the save runs, because code in this class such as
        ' Do_AddToImportLog reads the user GUID from it.
        m_UserPrivs = userPrivileges
        ' This resolves to the one-argument overload by parameter count, not back to this method.
        Do_SaveDumpInfoToSwitchSyncLog_EWSD(modState)
    End Sub

#End Region

End Class
