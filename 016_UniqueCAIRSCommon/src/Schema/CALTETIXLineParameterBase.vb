' Defines the column schema shared by line-parameter tables. A derived class overrides TableName,
' and GetFieldsBase, which is Protected, appends one DBField per FieldsBase member to m_DbFields
' in enum order: a name, a type, a size for String columns, a help text and, for most Byte
' columns, a dropdown manager. Column names are the enum member names, and FnBase derives them the
' same way, so the two stay in step as long as both use ToString on this enum. Nothing in this
' class assigns m_DbFields, so it must already hold a collection before GetFieldsBase runs, or the
' first Add throws a NullReferenceException.
Namespace Schema
    ''' <summary>
    ''' Abstract, so it is only used through a derived class that supplies TableName; the enum,
    ''' FnBase and GetFieldsBase then serve every such class alike.
    ''' </summary>
    Public MustInherit Class CALTETIXLineParameterBase
        ''' <summary>
        ''' GetFieldsBase adds to whatever collection is here without clearing it first, so calling
        ''' it twice passes every base field to Add a second time.
        ''' </summary>
        Protected m_DbFields As Utilities.DBFieldCollection
        ''' <summary>
        ''' Read once for each field built in GetFieldsBase and on each qualified FnBase call, so it
        ''' should return the same value every time it is read.
        ''' </summary>
        Public MustOverride ReadOnly Property TableName As String
        ''' <summary>
        ''' The member names double as column names, because FnBase and GetFieldsBase both take them
        ''' from ToString. Renaming a member renames its column, while reordering changes only the
        ''' implicit numeric values 0 to 31, which the code here never reads.
        ''' </summary>
        Public Enum FieldsBase
            Line_Account_Returned
            Line_Label
            Line_Keys
            Primary_Registrar_Address
            Primary_Registrar_Address_Type
            Primary_Registrar_Port
            Primary_Registrar_Transport_Type
            Secondary_Registrar_Address
            Secondary_Registrar_Port
            Outbound_Proxy_Address
            Outbound_Proxy_Address_Type
            Outbound_Proxy_Port
            Outbound_Proxy_Transport_Type
            Backup_Server_Enabled
            Backup_Server_Address
            Backup_Server_Port
            Backup_Server_Outbound_Proxy_Address
            Registration_Expiry
            VM_Address
            MWI_Enabled
            Instant_Msg_Enabled
            Show_Missed_Call
            One_Touch_VM
            Override_Server_Certificate_Validation
            Server_Certificate_Validation
            Override_System_Certificate_From_Phone
            Phone_Certificate
            Service_URL
            Corporate_Directory_URL
            Idle_Screen_URL
            Refresh_Rate
            SMP_Out_Of_Range_Timer
        End Enum


        ''' <summary>
        ''' Returns the column name for a base field, optionally qualified with the table. With
        ''' TableName "T", FnBase(FieldsBase.Line_Keys, True) gives "T.Line_Keys", and the default
        ''' False gives "Line_Keys". No brackets or quoting are added.
        ''' </summary>
        Function FnBase(ByVal whichField As FieldsBase, Optional IncludeTableInName As Boolean = False) As String
            ' Assigning to the function name sets the return value without leaving, so the next
            ' line can build on it.
            FnBase = whichField.ToString
            If IncludeTableInName Then FnBase = Me.TableName & "." & FnBase
        End Function

        ''' <summary>
        ''' The 32 Add calls below follow FieldsBase order, and each member is registered exactly
        ''' once.
        ''' </summary>
        Protected Sub GetFieldsBase()
            ' With evaluates m_DbFields once, so every .Add in the block goes to the same
            ' collection object.
            With Me.m_DbFields
                ' The fifth position carries 255 or 1024 only on String fields; Integer and Byte
                ' fields leave it empty. The empty comma positions keep the help text and dropdown
                ' in their own slots, so adding or dropping a comma would shift them into a
                ' different parameter.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Line_Account_Returned.ToString, False, GetType(String), 255, , , , ,
                                           "Auto - generated from the station's primary Address And the system's DNS domain. Read-only"))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Line_Label.ToString, False, GetType(String), 255, , , , ,
                                           "Specifies the line label Of the phone, defaults To the primary extension number."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Line_Keys.ToString, False, GetType(String), 255, , , , ,
                                           "Polycom phone types only (ignored for other phone types) - Specifies the line keys on the station."))
                ' The registrar, proxy and backup-server address fields and the URL fields pass
                ' 1024; the other sized String fields pass 255.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Primary_Registrar_Address.ToString, False, GetType(String), 1024, , , , ,
                                           "Specifies the primary server to which all SIP traffic Is sent.  Required."))
                ' Stored as Byte, while its choices come from a dropdown manager given the
                ' AddressType enum type. The vbCrLf joins put line breaks, and the leading spaces
                ' after them, into the help text itself, unlike the single-line descriptions
                ' elsewhere.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Primary_Registrar_Address_Type.ToString, False, GetType(Byte), , , , , ,
                                           "3C SMP only (ignored for other types) - Specifies the primary address type.  " & vbCrLf &
                                           "                        FQDNIP – Primary Registrar address must be specified in Full Qualified Domain Name Or IP Format. " & vbCrLf &
                                           "                        DNSSRV – Primary Registrar address must be specified in DNS SRV format.", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.AddressType))))
                ' The 5060 and 5061 defaults appear only in the help text. No default value is
                ' passed in this call, and the same holds for the other port fields.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Primary_Registrar_Port.ToString, False, GetType(Integer), , , , , ,
                                           "Specifies port to which all SIP traffic Is sent on the primary server.  Defaults to 5060 for non-TLS transport type, and 5061 for TLS, if not specified."))
                ' Transport choices come from the TransportType enum. Which phone types accept
                ' each choice is stated only in the help text; nothing in this call filters the
                ' dropdown by phone type.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Primary_Registrar_Transport_Type.ToString, False, GetType(Byte), , , , , ,
                                           "Specifies transmission protocol used for primary server communication. " & vbCrLf &
                                           "                        DNSNAPTR – DNS NAPTR Is used " & vbCrLf &
                                           "                            (only available for 3C Administration Web Services 8 Jan 2018 CALTETIX Corporation Document 1.33 Page 28 of 92 CALTETIX And Polycom phone types) " & vbCrLf &
                                           "                        TCPPrefered – TCP protocol Is used (only available For Polycom phone type) " & vbCrLf &
                                           "                        TCPOnly – TCP protocol Is used (only available For CALTETIX, Teo And SMP phone types) " & vbCrLf &
                                           "                        TLS – TLS Is used " & vbCrLf &
                                           "                        UDPOnly – UDP protocol Is used (only available For CALTETIX, Polycom And Teo phone types)", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.TransportType))))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Secondary_Registrar_Address.ToString, False, GetType(String), 1024, , , , ,
                                           "CALTETIX phone types only (ignored for other phone types) - Specifies the secondary server to which all SIP traffic Is sent. This field Is optional."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Secondary_Registrar_Port.ToString, False, GetType(Integer), , , , , ,
                                           "CALTETIX phone types only (ignored for other phone types) - Specifies port to which all SIP traffic Is sent on the secondary server.  Defaults to 5060 for non-TLS transport type, and 5061 for TLS, if not specified."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Outbound_Proxy_Address.ToString, False, GetType(String), 1024, , , , ,
                                           "Specifies Outbound Proxy DNS address of one Or more SIP proxies."))
                ' Reuses AddressType, so the primary and outbound-proxy address-type columns offer
                ' the same choices.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Outbound_Proxy_Address_Type.ToString, False, GetType(Byte), , , , , ,
                                            "3C SMP only (ignored for other types) - Specifies the outbound proxy address type.  FQDNIP – Outbound proxy address must be specified In Full Qualified Domain Name Or IP format. DNSSRV – Outbound proxy address must be specified In DNS SRV format.", ,
                                            New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.AddressType))))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Outbound_Proxy_Port.ToString, False, GetType(Integer), , , , , ,
                                           "Specifies port to which all SIP traffic Is sent on the proxy.  Defaults to 5060 for non-TLS transport type, and 5061 for TLS, if not specified."))
                ' Reuses TransportType from the primary registrar field, but with a single-line
                ' help text that has no vbCrLf breaks.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Outbound_Proxy_Transport_Type.ToString, False, GetType(Byte), , , , , ,
                                            "Polycom phone and 3C SMP only (ignored for other types) - Specifies transmission protocol used for proxy communication. DNSNAPTR – DNS NAPTR Is used (only available For Polycom phone types) TCPPrefered – TCP protocol Is used (only available For Polycom phone type) TCPOnly – TCP protocol Is used (only available For SMP phone type) TLS – TLS Is used UDPOnly – UDP protocol Is used (only available For Polycom phone)", ,
                                            New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.TransportType))))
                ' This column and the later on/off columns are stored as Byte, with a dropdown
                ' built from the EnabledState enum, even though their help text speaks of true and
                ' false.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Backup_Server_Enabled.ToString, False, GetType(Byte), , , , , ,
                                            "Teo phone types only (ignored for other phone types) - Enables / Disables backup configuration. true – enabled false – disabled", ,
                                            New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                ' The backup address, port and proxy fields are described as applying only when
                ' Backup_Server_Enabled is on. They are still registered on their own, and this
                ' call expresses no link between them.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Backup_Server_Address.ToString, False, GetType(String), 1024, , , , ,
                                           "Teo phone types only (ignored for other phone types) - Specifies Backup server address for the SIP Registrar If BackupServerEnabled Is enabled."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Backup_Server_Port.ToString, False, GetType(Integer), , , , , ,
                                           "Teo phone types only (ignored for other phone types) - Specifies Backup server port if BackupServerEnabled Is enabled.  Defaults to 5060 for non-TLS transport type, and 5061 for TLS, if not specified."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Backup_Server_Outbound_Proxy_Address.ToString, False, GetType(String), 1024, , , , ,
                                           "Teo phone types only (ignored for other phone types) - Specifies Outbound proxy address of Backup server If BackupServerEnabled Is enabled. 3C Administration Web Services 8 Jan 2018 CALTETIX Corporation Document 1.33 Page 29 of 92"))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Registration_Expiry.ToString, False, GetType(Integer), , , , , ,
                                           "Ignored for Teo phone types - Specifies how often the phone sends REGISTER requests to the MGC.  Default value = 300 if not specified."))
                ' Unlike the other String fields, no size is passed here, so whatever the DBField
                ' constructor uses for an omitted size applies.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.VM_Address.ToString, False, GetType(String), , , , , ,
                                           "Ignored for 3C SMP types - Enter the address that is contacted when the Voice Mail Messages button Is pressed."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.MWI_Enabled.ToString, False, GetType(Byte), , , , , ,
                                           "CALTETIX and Teo phone types only (ignored for other phone types) - Enables message waiting indicator on the station. true – enabled false – disabled", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Instant_Msg_Enabled.ToString, False, GetType(Byte), , , , , ,
                                           "Polycom phone types only (ignored for other phone types) - Enables instant messaging feature on the station. true – enabled false – disabled", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Show_Missed_Call.ToString, False, GetType(Byte), , , , , ,
                                           "Polycom phone types only (ignored for other phone types) - Enables the local missed calls feature on the SIP phone. true – enabled false – disabled", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.One_Touch_VM.ToString, False, GetType(Byte), , , , , ,
                                           "Polycom phone types only (ignored for other phone types) - Enables the one touch voice mail feature on the SIP phone. true – enabled false – disabled", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                ' This override and Server_Certificate_Validation are separate Byte columns. The
                ' help text of the second refers to this one as
                ' ServerCertificateValidationOverrideSystemSetting.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Override_Server_Certificate_Validation.ToString, False, GetType(Byte), , , , , ,
                                           "Teo phone types only (ignored for other phone types) - Enables the phone to override the default system setting for server certificate validation true – enabled false – disabled", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Server_Certificate_Validation.ToString, False, GetType(Byte), , , , , ,
                                           "Teo phone types only (ignored for other phone types) - Allows server certificate validation to be enabled/ disabled on a per phone basis if ServerCertificateValidationOverrideSystemSetting Is enabled. true – enabled false – disabled", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Override_System_Certificate_From_Phone.ToString, False, GetType(Byte), , , , , ,
                                           "Teo phone types only (ignored for other phone types) - Enables the phone to override the default system setting for phone certificate.", ,
                                           New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CALTETIXStationLineParameter.EnabledState))))
                ' The download-folder requirement in its help text is not checked by anything in
                ' this call.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Phone_Certificate.ToString, False, GetType(String), 255, , , , ,
                                           "Teo phone types only (ignored for other phone types) - Allows a phone specific certificate to be configured for Mutual TLS if PhoneCertificateOverrideSystemSetting Is enabled. In order for the phone to download the certificate, the certificate must reside in the Sphere\ Tomcat \ webapps \ Teo folder."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Service_URL.ToString, False, GetType(String), 1024, , , , ,
                                           "CALTETIX and polycom phone types only (ignored for other phone types) - The URL that users will connect to when they press the Feature button on the phone."))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Corporate_Directory_URL.ToString, False, GetType(String), 1024, , , , ,
                                           "Polycom phone types only (ignored for other phone types) - The URL that users will connect to when they press the address for contact when Corporate Directory Is selected. 3C Administration Web Services 8 Jan 2018 CALTETIX Corporation Document 1.33 Page 30 of 92"))
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Idle_Screen_URL.ToString, False, GetType(String), 1024, , , , ,
                                           "Polycom phone types only (ignored for other phone types) - The URL that idle screen will connect to."))
                ' Kept as a String of size 255 rather than a number, so the refresh rate is
                ' entered as free text.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.Refresh_Rate.ToString, False, GetType(String), 255, , , , ,
                                           "Polycom phone types only (ignored for other phone types) - Specifies the refresh rate of the idle screen."))
                ' Passes Nothing explicitly in the dropdown slot, which makes this the only Byte
                ' field without a dropdown manager. Its 0–60 second range rests on the help text
                ' alone, since a Byte allows 0–255.
                .Add(New Utilities.DBField(Me.TableName, FieldsBase.SMP_Out_Of_Range_Timer.ToString, False, GetType(Byte), , , , , ,
                                           "3C SMP types only (ignored for other types) - Specifies how long the SMP waits to terminate any active calls when network connection Is lost. Range: 0 – 60 seconds. Default: 15 seconds if not specified.", ,
                                           Nothing))
            End With
        End Sub
    End Class
End Namespace
