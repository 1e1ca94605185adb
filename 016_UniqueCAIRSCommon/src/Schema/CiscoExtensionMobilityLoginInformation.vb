' Builds the select text for a view that pairs each extension mobility login with two standard set
' devices: the one behind its physical phone and the one behind its profile phone. The row also
' carries the physical phone's IP address and the current and last logged-in owners. Each of the
' login table's two Cisco phone GUIDs goes through the set-to-phone association table into the
' standard set device table under its own alias, so one row holds both names.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View
        ''' <summary>
        ''' Associates the physical set with the cisco phone
        ''' </summary>
        Partial Public Class CiscoExtensionMobilityLoginInformation
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' The 46 arguments fill {0} to {45} strictly by position. Adding a column means
            ''' inserting both its expression and its alias and then renumbering every later
            ''' placeholder, including those in the FROM and join clauses.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' The login table is the FROM root. The association and standard set tables
                    ' are each joined twice under different aliases (setAss/profAss,
                    ' ssSet/ssProf). The phone and owner tables are then joined onto those.
                    Dim sqlLoginTable As New DTO.Table.CiscoExtensionMobilityLogin.SchemaName
                    Dim sqlPhoneAssociation As New DTO.Table.StandardSetCiscoPhoneAssoc.SchemaName
                    Dim sqlStandardSet As New DTO.Table.StandardSetDevice.SchemaName
                    Dim sqlCiscoPhone As New DTO.Table.CiscoPhone.SchemaName
                    Dim sqlOwnerUserId As New DTO.Table.CiscoOwnerUserId.SchemaName
                    ' Inner joins drop a login unless both phone GUIDs have association rows, both
                    ' resolve to a standard set device, and the physical set's phone exists. The
                    ' two owner joins are left joins, so a login with no current or last user
                    ' still appears with nulls there. Set_Name and Profile_Name read the same set
                    ' device identifier column and differ only by the ssSet and ssProf aliases.
                    Return String.Format("SELECT ssSet.{0} As [{1}], ssProf.{2} As [{3}], {4} As [{5}], 
                            currentUser.{6} as [{7}], lastUser.{8} as [{9}], {10} as {11}, 
                            setAss.{12} as {13}, profAss.{14} as {15}, setAss.{16} as {17}, 
                            profAss.{18} as {19}, currentUser.{20} as {21}, lastUser.{22} as {23} 
                            FROM {24} 
                            join {25} setAss On {26} = setAss.{27}
                            join {28} profAss On {29} = profAss.{30}
                            join {31} ssSet On setAss.{32} = ssSet.{33} 
                            join {34} ssProf On profAss.{35} = ssProf.{36}
                            join {37} On setAss.{38} = {39} 
                            left join {40} currentUser On {41} = currentUser.{42} 
                            left join {43} lastUser On {44} = lastUser.{45} ",
                            sqlStandardSet.FnSetDeviceIdentifier(),
                            Fields.Set_Name.ToString(),
                            sqlStandardSet.FnSetDeviceIdentifier(),
                            Fields.Profile_Name.ToString(),
                            sqlCiscoPhone.FnIPAddress(True),
                            Fields.Set_IP_Address.ToString(),
                            sqlOwnerUserId.FnOwnerUserId(), Fields.Current_Logged_In_User.ToString(),
                            sqlOwnerUserId.FnOwnerUserId(), Fields.Last_Logged_In_User.ToString(),
                            sqlLoginTable.FnLoginDate(True), Fields.Login_Date.ToString(),
                            sqlPhoneAssociation.FnCiscoPhoneGuid(), Fields.SetCiscoPhoneGuid.ToString(),
                            sqlPhoneAssociation.FnCiscoPhoneGuid(), Fields.ProfileCiscoPhoneGuid.ToString(),
                            sqlPhoneAssociation.FnStandardSetDeviceGUID(), Fields.SetStandardSetGuid.ToString(),
                            sqlPhoneAssociation.FnStandardSetDeviceGUID(), Fields.ProfileStandardSetGuid.ToString(),
                            sqlOwnerUserId.FnGUID(), Fields.CurrentOwnerUserGuid.ToString(),
                            sqlOwnerUserId.FnGUID(), Fields.LastOwnerUserGuid.ToString(),
                            sqlLoginTable.TableOrViewName,
                            sqlPhoneAssociation.TableOrViewName, sqlLoginTable.FnPhysicalSetCiscoPhoneGuid(True), sqlPhoneAssociation.FnCiscoPhoneGuid,
                            sqlPhoneAssociation.TableOrViewName, sqlLoginTable.FnProfileCiscoPhoneGuid(True), sqlPhoneAssociation.FnCiscoPhoneGuid,
                            sqlStandardSet.TableOrViewName, sqlPhoneAssociation.FnStandardSetDeviceGUID, sqlStandardSet.FnGUID,
                            sqlStandardSet.TableOrViewName, sqlPhoneAssociation.FnStandardSetDeviceGUID, sqlStandardSet.FnGUID,
                            sqlCiscoPhone.TableOrViewName, sqlPhoneAssociation.FnCiscoPhoneGuid, sqlCiscoPhone.FnGUID(True),
                            sqlOwnerUserId.TableOrViewName, sqlLoginTable.FnCurrentUserOwnerGuid(True), sqlOwnerUserId.FnGUID,
                            sqlOwnerUserId.TableOrViewName, sqlLoginTable.FnLastUserOwnerGuid(True), sqlOwnerUserId.FnGUID)
                End Get
            End Property

        End Class

    End Class

End Namespace
