' Builds the SELECT text and column definitions for several database views that link standard set
' devices and their buttons and directories to set types, switches, Cisco phones, CALTETIX
' devices, directory numbers and cabling locations. Each class follows one pattern. GetFields
' pairs columns from a QuerySchema's table objects with the class's own Fields enum names, and
' ViewFields builds that collection once and caches it in m_DbFields. CreateViewSelectQueryText
' puts a select clause made from those fields in front of a FROM and join chain. Fn and
' ViewFieldItem translate an enum member into a column name or its definition. Callers need no
' set-up order, because every entry point fills the field cache on demand.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' View to to fetch primary number for the given GUID
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class StandardSetPrimaryNumber
        Implements IClsDatabaseView, IClsDataDefinition

        'This is Schema for the Create View Query join
        ''' <summary>
        ''' Schema to create Join query
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' pm supplies every table name and column name below, so the outer query and both
                ' OUTER APPLY subqueries take their names from one schema object.
                Dim pm As New View.StandardSetPrimaryNumber.QuerySchema
                ' 1024 is only the starting capacity. The builder grows as this long query is
                ' appended.
                Dim strSQL As New Text.StringBuilder(1024)
                ' The select list comes from ViewFields, which builds the field cache on first
                ' use, so this property works even on a fresh instance.
                strSQL.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSQL.Append([FROM])
                ' oJoins is handed strSQL itself. Its join calls are interleaved below with direct
                ' appends such as OUTER APPLY, the subquery heads and WHERE, so the statement
                ' order here is the order of the finished SQL.
                Dim oJoins As New DAOSqlJoin(strSQL)
                ' The set device table is the row source, and the three left outer joins keep a
                ' set device that has no set type, template or switch, with nulls in those
                ' columns. The True flag appears on each join that directly follows a FROM with no
                ' table after it yet, both here and at the first join inside each subquery. The
                ' other joins pass False or leave the flag out.
                oJoins.AddLeftOuterJoin(pm.SetDevice.TableName, pm.SetDevice.Fn(StandardSetDevice.Fields.SetTypeGUID), pm.SetType.TableName, pm.SetType.Fn(SetType.Fields.GUID), True)
                oJoins.AddLeftOuterJoin(pm.SetDevice.TableName, pm.SetDevice.Fn(StandardSetDevice.Fields.StandardSetTemplateGUID), pm.SetTemplate.TableName, pm.SetTemplate.Fn(StandardSetTemplate.Fields.GUID))
                oJoins.AddLeftOuterJoin(pm.SetDevice.TableName, pm.SetDevice.Fn(StandardSetDevice.Fields.SwitchGUID), pm.Switch.TableName, pm.Switch.Fn(Switch.Fields.GUID))
                ' OUTER APPLY evaluates the following subquery once for each set-device row. A set
                ' device with no qualifying button is still returned, with the applied columns
                ' null.
                strSQL.Append(OUTERAPPLY)
                ' The head of the first subquery returns three number columns. Its FROM is
                ' finished by the two join calls that follow, and TOP(1), together with the ORDER
                ' BY appended later, cuts the result to a single button per set device.
                strSQL.Append(String.Format("(" & vbCrLf &
                                            "                        SELECT TOP(1) " & vbCrLf &
                                            "                        {0}," & vbCrLf &
                                            "                        {1}," & vbCrLf &
                                            "                        {2}" & vbCrLf &
                                            "                        FROM ",
                                            pm.Directory.Fn(StandardDirectory.Fields.Standard_Directory_Number, True),
                                            pm.Listing.Fn(NumberPlanListing.Fields.Directory_Number, True),
                                            pm.Button.Fn(StandardButton.Fields.Button_Number, True)))

                ' This is an inner join, so a button that points at no standard directory can
                ' never be picked as the set's number.
                oJoins.AddInnerJoin(pm.Button.TableName, pm.Button.Fn(StandardButton.Fields.StandardDirectoryGUID), pm.Directory.TableName, pm.Directory.Fn(StandardDirectory.Fields.GUID), True)
                ' This is a left join, so a directory with no number-plan listing still yields its
                ' Standard_Directory_Number while the listing's Directory_Number is null.
                oJoins.AddLeftOuterJoin(pm.Directory.TableName, pm.Directory.Fn(StandardDirectory.Fields.NumberPlanListingGUID), pm.Listing.TableName, pm.Listing.Fn(NumberPlanListing.Fields.GUID), False)

                ' This WHERE correlates the subquery with the outer row: only buttons belonging to
                ' the set device currently being evaluated qualify.
                strSQL.Append(String.Format(" WHERE {0} = {1}", pm.Button.Fn(StandardButton.Fields.StandardSetDeviceGUID, True), pm.SetDevice.Fn(StandardSetDevice.Fields.GUID, True)))
                ' Higher Is_Primary values sort first, then lower button numbers. For buttons 1, 2
                ' and 3 where only button 3 has Is_Primary set, button 3 is chosen. With none set,
                ' button 1 is chosen.
                strSQL.Append(String.Format(" ORDER BY {0} DESC, {1}", pm.Button.Fn(StandardButton.Fields.Is_Primary, True), pm.Button.Fn(StandardButton.Fields.Button_Number, True)))
                strSQL.Append(") AS ")
                ' The subquery's columns are exposed to the outer query under the alias held in
                ' mc_OuterQueryButton.
                strSQL.Append(mc_OuterQueryButton)
                ' The second OUTER APPLY is independent of the first. It is again evaluated per
                ' set device, and it keeps set devices that have no assignment.
                strSQL.Append(OUTERAPPLY)
                ' The second subquery returns location and network-port columns, plus the
                ' building's SiteGUID and the cross connect's BuildingGUID, all from one
                ' connection path.
                strSQL.Append(String.Format("(" & vbCrLf &
                                            "                        SELECT TOP(1) " & vbCrLf &
                                            "                        {0}," & vbCrLf &
                                            "                        {1}," & vbCrLf &
                                            "                        {2}," & vbCrLf &
                                            "                        {3}," & vbCrLf &
                                            "                        {4}," & vbCrLf &
                                            "                        {5}," & vbCrLf &
                                            "                        {6}," & vbCrLf &
                                            "                        {7}," & vbCrLf &
                                            "                        {8}," & vbCrLf &
                                            "                        {9}" & vbCrLf &
                                            "                        FROM ",
                                            pm.Site.Fn(Site.Fields.Site, True),
                                            pm.Building.Fn(Building.Fields.Building_Name, True),
                                            pm.Cross.Fn(CrossConnect.Fields.Floor, True),
                                            pm.Cross.Fn(CrossConnect.Fields.Room, True),
                                            pm.Jack.Fn(CrossJack.Fields.Jack, True),
                                            pm.NetworkDevice.Fn(NetworkDevice.Fields.Network_Device_Identifier, True),
                                            pm.NetworkDevice.Fn(NetworkDevice.Fields.Network_Device_Name, True),
                                            pm.NetworkDevicePort.Fn(NetworkDevicePort.Fields.Device_Port_Number, True),
                                            pm.Building.Fn(Building.Fields.SiteGUID, True),
                                            pm.Cross.Fn(CrossConnect.Fields.BuildingGUID, True)))
                ' The subquery starts from Assignment, and every join below is a left outer join.
                ' An assignment with no cross connect, jack, building, site or port still produces
                ' a candidate row, with nulls in the missing parts.
                oJoins.AddLeftOuterJoin(pm.Assignment.TableName, pm.Assignment.Fn(Assignment.Fields.GUID), pm.Cross.TableName, pm.Cross.Fn(CrossConnect.Fields.AssignmentGUID), True)
                ' A cross connect with several jacks or network ports multiplies candidate rows.
                ' TOP(1) keeps one of them, and since ordering is only by Connection_Sequence,
                ' ties within one sequence are not ordered by this query.
                oJoins.AddLeftOuterJoin(pm.Cross.TableName, pm.Cross.Fn(CrossConnect.Fields.GUID), pm.Jack.TableName, pm.Jack.Fn(CrossJack.Fields.CrossConnectGUID))
                oJoins.AddLeftOuterJoin(pm.Cross.TableName, pm.Cross.Fn(CrossConnect.Fields.BuildingGUID), pm.Building.TableName, pm.Building.Fn(Building.Fields.GUID))
                oJoins.AddLeftOuterJoin(pm.Building.TableName, pm.Building.Fn(Building.Fields.SiteGUID), pm.Site.TableName, pm.Site.Fn(Site.Fields.GUID))
                oJoins.AddLeftOuterJoin(pm.Cross.TableName, pm.Cross.Fn(CrossConnect.Fields.GUID), pm.CrossNetwork.TableName, pm.CrossNetwork.Fn(CrossNetworkDevicePort.Fields.CrossConnectGUID))
                oJoins.AddLeftOuterJoin(pm.CrossNetwork.TableName, pm.CrossNetwork.Fn(CrossNetworkDevicePort.Fields.NetworkDevicePortGUID), pm.NetworkDevicePort.TableName, pm.NetworkDevicePort.Fn(NetworkDevicePort.Fields.GUID))
                oJoins.AddLeftOuterJoin(pm.NetworkDevicePort.TableName, pm.NetworkDevicePort.Fn(NetworkDevicePort.Fields.NetworkDeviceGUID), pm.NetworkDevice.TableName, pm.NetworkDevice.Fn(NetworkDevice.Fields.GUID))
                ' Assignments are matched on StandardSetGUID against the outer set device's GUID.
                strSQL.Append(String.Format(" WHERE {0} = {1}", pm.Assignment.Fn(Assignment.Fields.StandardSetGUID, True), pm.SetDevice.Fn(StandardSetDevice.Fields.GUID, True)))
                ' The sort is ascending, so the lowest sequence wins. For assignments with
                ' sequences 2, 1 and 3, the row with sequence 1 is returned.
                strSQL.Append(String.Format(" ORDER BY {0}", pm.Assignment.Fn(Assignment.Fields.Connection_Sequence, True)))
                strSQL.Append(") AS ")
                ' The alias held in mc_OuterQueryCross names this subquery's columns for the outer
                ' select.
                strSQL.Append(mc_OuterQueryCross)
                ' The outer query has no WHERE, so every set device yields exactly one row. The
                ' APPLY subqueries add at most one row each and never remove any.
                Return strSQL.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gets a fully qualified field name for the current view
        ''' </summary>
        ''' <param name="whichfield">The field</param>
        ''' <param name="includeViewName">Should the View prefix be included? Defaults to False, e.g. returns just the field name</param>
        ''' <returns>String of format StandardSetPrimaryNumber.Fieldname</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal whichfield As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' For example, with includeViewName True a field named X is returned as
                ' "StandardSetPrimaryNumber.X", and otherwise as "X". Only the enum name is used,
                ' not any table column name.
                If includeViewName Then
                    Return "StandardSetPrimaryNumber." & whichfield.ToString
                End If
                Return whichfield.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns the DBfieldcollection representing the fields in this view
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built once per instance and reused. Later calls return the
                ' same DBFieldCollection object.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Returns the definition for the field
        ''' </summary>
        ''' <param name="whichField">the field</param>
        ''' <value></value>
        ''' <returns>DBField</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.StandardSetPrimaryNumber.Fields) As DBField
            Get
                ' Going through ViewFields fills the cache exactly as that property does, so both
                ' entry points share one collection.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                ' The lookup key is the enum member's name, the same key used when the field was
                ' added to the collection.
                Return CType(m_DbFields.Item(whichField.ToString), DBField)
            End Get
        End Property
        ''' <summary>
        ''' Returns the name of the view
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' The instance property returns ViewNameShared, so instance and shared callers see
                ' the same view name.
                Return ViewNameShared
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Gets the set list columns for a directory when given strDirectoryGUID to db10.v_StandardDirectoryRelatedSetList
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class StandardDirectoryRelatedSetList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The constructor sets up nothing. The field collection is created lazily by ViewFields.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Set the meta properties
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' A new MetaSchemaProperties is built on every call, listing the action classes
            ' associated with this view.
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("StandardDirectory")
            props.ActionClass.Add("StandardSetDevice")
            Return props
        End Function
        ''' <summary>
        ''' GetFields builds a fresh collection each time it runs, but it is reached only through
        ''' ViewFields, which caches the result.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New View.StandardDirectoryRelatedSetList.QuerySchema
            Dim objFields As New DBFieldCollection
            ' GUID is the set device's GUID, not the button's. A set with the directory on several
            ' buttons therefore repeats the same GUID on several rows.
            objFields.Add(sch.StandardSet(StandardSetDevice.Fields.GUID), Fields.GUID.ToString)
            objFields.Add(sch.StandardSet(StandardSetDevice.Fields.Set_Device_Identifier), Fields.Set_Device_Identifier.ToString)
            objFields.Add(sch.Button(StandardButton.Fields.Button_Number), Fields.Button_Number.ToString)
            objFields.Add(sch.SetType(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString)
            objFields.Add(sch.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)

            ' The directory GUID is taken from the button. The query has no WHERE, so callers
            ' filter on this column to get the sets for one directory.
            objFields.Add(sch.Button(StandardButton.Fields.StandardDirectoryGUID), Fields.StandardDirectoryGUID.ToString)

            Return objFields
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim pm As New View.StandardDirectoryRelatedSetList.QuerySchema
                Dim strSQL As New Text.StringBuilder(1024)
                strSQL.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSQL.Append([FROM])
                Dim oJoins As New DAOSqlJoin(strSQL)
                ' Buttons drive the rows through an inner join, so only buttons tied to an
                ' existing set device appear, one row per button.
                oJoins.AddInnerJoin(pm.Button.TableName, pm.Button.Fn(StandardButton.Fields.StandardSetDeviceGUID), pm.StandardSet.TableName, pm.StandardSet.Fn(StandardSetDevice.Fields.GUID), True)
                ' The switch and set type joins are left outer joins, so a set device without them
                ' still appears, with Switch_Name or Set_Type_Name null.
                oJoins.AddLeftOuterJoin(pm.StandardSet.TableName, pm.StandardSet.Fn(StandardSetDevice.Fields.SwitchGUID), pm.Switch.TableName, pm.Switch.Fn(Switch.Fields.GUID))
                oJoins.AddLeftOuterJoin(pm.StandardSet.TableName, pm.StandardSet.Fn(StandardSetDevice.Fields.SetTypeGUID), pm.SetType.TableName, pm.SetType.Fn(SetType.Fields.GUID))

                ' No WHERE is appended. The view covers every button and leaves directory
                ' filtering to its consumers.
                Return strSQL.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gets the fully qualified name of a field in this View
        ''' </summary>
        ''' <param name="whichfield">the field</param>
        ''' <param name="includeViewName">Should the view name be included, e.g. 'StandardDirectoryRelatedSetList.Fieldname' as opposed to 'Fieldname'</param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal whichfield As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.Switch_Name, True) gives
                ' "StandardDirectoryRelatedSetList.Switch_Name", and without the flag it gives
                ' "Switch_Name".
                If includeViewName Then
                    Return "StandardDirectoryRelatedSetList." & whichfield.ToString
                End If
                Return whichfield.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns the DBfieldcollection representing the fields in this view 
        ''' </summary>
        ''' <value></value>
        ''' <returns>DBFieldCollection</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built once and cached in m_DbFields for later calls and for
                ' ViewFieldItem.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Returns the definition for the field
        ''' </summary>
        ''' <param name="whichField">the field</param>
        ''' <value></value>
        ''' <returns>DBField</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.StandardDirectoryRelatedSetList.Fields) As DBField
            Get
                ' This fills the shared cache if it is empty, then looks the field up by enum
                ' name.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return CType(m_DbFields.Item(whichField.ToString), DBField)
            End Get
        End Property
        ''' <summary>
        ''' Returns the name of the view
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Each member name is both the key GetFields stores and the text Fn and ViewFieldItem use.
        ''' Renaming a member changes all three. Members are declared in the order GetFields adds
        ''' them.
        ''' </summary>
        Public Enum Fields
            GUID
            Set_Device_Identifier
            Button_Number
            Set_Type_Name
            Switch_Name
            StandardDirectoryGUID
        End Enum
    End Class

    Partial Public Class StandardDirectoryCiscoSetClassic
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The constructor sets up nothing. The fields are built lazily by ViewFields.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Set Meta Properties for MetaObjects factories
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' This view lists CiscoPhone as an action class in addition to the directory and
            ' set-device classes the other views list.
            Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("CiscoPhone")
            props.ActionClass.Add("StandardDirectory")
            props.ActionClass.Add("StandardSetDevice")
            Return props
        End Function
        ''' <summary>
        ''' Most columns come from the Cisco phone and its button. GUID is the Cisco phone's GUID,
        ''' and StandardDirectoryGUID is taken from the directory association, not from a button.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New View.StandardDirectoryCiscoSetClassic.QuerySchema
            Dim objFields As New DBFieldCollection
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.GUID), Fields.GUID.ToString)
            objFields.Add(sch.CiscoButton(CiscoButton.Fields.Button_Number), Fields.Button_Number.ToString)
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.IP_Address), Fields.IP_Address.ToString)

            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.MAC_Address), Fields.MAC_Address.ToString)
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.Device_Name), Fields.Device_Name.ToString)
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.Sync_Status), Fields.Sync_Status.ToString)
            objFields.Add(sch.CiscoButton(CiscoButton.Fields.Line_Registration_Status), Fields.Line_Registration_Status.ToString)
            objFields.Add(sch.CiscoPhoneModel(CiscoPhoneModel.Fields.Phone_Model_Name), Fields.Phone_Model_Name.ToString)
            objFields.Add(sch.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
            objFields.Add(sch.Assoc(StandardDirectoryCiscoDirectoryAssoc.Fields.StandardDirectoryGUID), Fields.StandardDirectoryGUID.ToString)
            Return objFields
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim pm As New View.StandardDirectoryCiscoSetClassic.QuerySchema

                Dim strSQL As New Text.StringBuilder(1024)
                strSQL.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSQL.Append([FROM])
                Dim oJoins As New DAOSqlJoin(strSQL)
                ' The chain starts at the standard-to-Cisco directory association. An inner join
                ' means an association without a matching Cisco directory yields no row.
                oJoins.AddInnerJoin(pm.Assoc.TableName, pm.Assoc.Fn(StandardDirectoryCiscoDirectoryAssoc.Fields.CiscoDirectoryGuid), pm.CiscoDirectory.TableName, pm.CiscoDirectory.Fn(CiscoDirectory.Fields.GUID), True)
                ' Each Cisco button on the directory produces its own row, so a phone with the
                ' directory on two buttons appears twice.
                oJoins.AddInnerJoin(pm.CiscoDirectory.TableName, pm.CiscoDirectory.Fn(CiscoDirectory.Fields.GUID), pm.CiscoButton.TableName, pm.CiscoButton.Fn(CiscoButton.Fields.CiscoDirectoryGUID))
                ' These inner joins require the button to have a Cisco phone and the phone to have
                ' a switch. Rows missing either are dropped before the WHERE runs.
                oJoins.AddInnerJoin(pm.CiscoButton.TableName, pm.CiscoButton.Fn(CiscoButton.Fields.CiscoPhoneGUID), pm.CiscoPhone.TableName, pm.CiscoPhone.Fn(CiscoPhone.Fields.GUID))
                oJoins.AddInnerJoin(pm.CiscoPhone.TableName, pm.CiscoPhone.Fn(CiscoPhone.Fields.SwitchGUID), pm.Switch.TableName, pm.Switch.Fn(Switch.Fields.GUID))
                ' The phone model is optional: a phone without one keeps its row, with
                ' Phone_Model_Name null.
                oJoins.AddLeftOuterJoin(pm.CiscoPhone.TableName, pm.CiscoPhone.Fn(CiscoPhone.Fields.PhoneModelGUID), pm.CiscoPhoneModel.TableName, pm.CiscoPhoneModel.Fn(CiscoPhoneModel.Fields.GUID))
                strSQL.Append([WHERE])
                ' SQLExpr builds the comparison of the switch's Switch_Type column against the
                ' enum value cast to Byte. Only rows whose switch is of the
                ' Unified_Communications_Manager type remain.
                strSQL.Append(ADOMod.SQLExpr(pm.Switch.Fn(Switch.Fields.Switch_Type, True), "=", CByte(DTO.Table.Switch.SwitchType.Unified_Communications_Manager), GetType(Byte)))
                Return strSQL.ToString
            End Get
        End Property
        ''' <summary>
        ''' Gets a fully qualified field name for the current view
        ''' </summary>
        ''' <param name="whichfield">The field</param>
        ''' <param name="includeViewName">Whether to include the View name, e.g. Defaults to FALSE returning only field name Fieldname</param>
        ''' <returns>String of format StandardDirectoryCiscoSetClassic.Fieldname</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal whichfield As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.IP_Address, True) gives
                ' "StandardDirectoryCiscoSetClassic.IP_Address", and without the flag it gives
                ' "IP_Address".
                If includeViewName Then
                    Return "StandardDirectoryCiscoSetClassic." & whichfield.ToString
                End If
                Return whichfield.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns the DBfieldcollection representing the fields in this view
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built on first access and cached for the life of the instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Returns the definition for the field
        ''' </summary>
        ''' <param name="whichField">the field</param>
        ''' <value></value>
        ''' <returns>DBField</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.StandardDirectoryCiscoSetClassic.Fields) As DBField
            Get
                ' This shares the same cache as ViewFields, filling it first if needed, then looks
                ' the field up by enum name.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return CType(m_DbFields.Item(whichField.ToString), DBField)
            End Get
        End Property
        ''' <summary>
        ''' Returns the name of the View
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


        ''' <summary>
        ''' Member names are the keys GetFields stores and the names Fn returns, declared in the
        ''' same order as GetFields adds them.
        ''' </summary>
        Public Enum Fields
            GUID
            Button_Number
            IP_Address
            MAC_Address
            Device_Name
            Sync_Status
            Line_Registration_Status
            Phone_Model_Name
            Switch_Name
            StandardDirectoryGUID
        End Enum
    End Class

    Partial Public Class StandardDirectoryCiscoSetList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The constructor sets up nothing. The field collection is built lazily by ViewFields.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Set Meta properties for metaobject factory
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' The action classes listed here are the directory and set-device classes. Unlike the
            ' classic Cisco view, CiscoPhone is not among them.
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("StandardDirectory")
            props.ActionClass.Add("StandardSetDevice")
            Return props
        End Function
        ''' <summary>
        ''' The set device supplies GUID and its identifier, the button supplies the number and
        ''' directory GUID, and the Cisco phone supplies the network and status columns.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New View.StandardDirectoryCiscoSetList.QuerySchema
            Dim objFields As New DBFieldCollection
            objFields.Add(sch.SetDevice(StandardSetDevice.Fields.GUID), Fields.GUID.ToString)

            objFields.Add(sch.Button(StandardButton.Fields.Button_Number), Fields.Button_Number.ToString)
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.IP_Address), Fields.IP_Address.ToString)
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.MAC_Address), Fields.MAC_Address.ToString)
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.Device_Name), Fields.Device_Name.ToString)
            objFields.Add(sch.SetDevice(StandardSetDevice.Fields.Set_Device_Identifier), Fields.Set_Device_Identifier.ToString)

            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.Sync_Status), Fields.Sync_Status.ToString)
            objFields.Add(sch.CiscoPhone(CiscoPhone.Fields.Status_Date), Fields.Status_Date.ToString)

            objFields.Add(sch.SetType(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString)
            objFields.Add(sch.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
            objFields.Add(sch.Button(StandardButton.Fields.StandardDirectoryGUID), Fields.StandardDirectoryGUID.ToString)

            Return objFields
        End Function
        ''' <summary>
        ''' Builds the select query joining buttons, set devices, Cisco phones, switches and set types
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                ' Unlike the other views, the FROM part is written with literal table and column
                ' names rather than through a QuerySchema and DAOSqlJoin. These literals and the
                ' schema used for the select clause name the tables independently of each other.
                Dim strSQL As String
                Dim standardButtonTable As String = "StandardButton"
                Dim standardSetDeviceTable As String = "StandardSetDevice"
                Dim ciscoPhoneAssocTable As String = "StandardSetCiscoPhoneAssoc"
                Dim ciscoPhoneTable As String = "CiscoPhone"
                Dim switchTable As String = "Switch"
                Dim setTypeTable As String = "SetType"

                ' Placeholder {0} is the select clause. Each JOIN line then takes five arguments:
                ' for example, "{3}.{4} = {5}.{6}" becomes "StandardButton.StandardSetDeviceGUID =
                ' StandardSetDevice.GUID". Plain JOIN is an inner join, so a set device needs a
                ' Cisco phone association, a Cisco phone and a switch to appear. Only SetType is
                ' optional.
                strSQL = String.Format("{0} " & vbCrLf &
                            "                            from {1}" & vbCrLf &
                            "                            JOIN {2} on {3}.{4} = {5}.{6}" & vbCrLf &
                            "                            JOIN {7} on {8}.{9} = {10}.{11}" & vbCrLf &
                            "                            JOIN {12} on {13}.{14} = {15}.{16}" & vbCrLf &
                            "                            JOIN {17} on {18}.{19} = {20}.{21}" & vbCrLf &
                            "                            LEFT JOIN {22} on {23}.{24} = {25}.{26} ",
                            CreateSelectClause(Me.ViewFields, databaseType),
                            standardButtonTable,
                            standardSetDeviceTable,
                                standardButtonTable,
                                "StandardSetDeviceGUID",
                                standardSetDeviceTable,
                                "GUID",
                            ciscoPhoneAssocTable,
                                standardSetDeviceTable,
                                "GUID",
                                ciscoPhoneAssocTable,
                                "StandardSetDeviceGUID",
                            ciscoPhoneTable,
                                ciscoPhoneAssocTable,
                                "CiscoPhoneGuid",
                                ciscoPhoneTable,
                                "GUID",
                            switchTable,
                                standardSetDeviceTable,
                                "SwitchGUID",
                                switchTable,
                                "GUID",
                            setTypeTable,
                                standardSetDeviceTable,
                                "SetTypeGUID",
                                setTypeTable,
                                "GUID"
                            )

                ' No WHERE is added, so unlike the classic Cisco view, rows are not limited to one
                ' switch type.
                Return strSQL
            End Get
        End Property
        ''' <summary>
        ''' Gets a fully qualified name for the field in question in this view
        ''' </summary>
        ''' <param name="whichfield">the field</param>
        ''' <param name="includeViewName">Whether to include the View name prefex, e.g. returns 'StandardDirectoryCiscoSetList.Fieldname'</param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal whichfield As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.Status_Date, True) gives
                ' "StandardDirectoryCiscoSetList.Status_Date", and without the flag it gives
                ' "Status_Date".
                If includeViewName Then
                    Return "StandardDirectoryCiscoSetList." & whichfield.ToString
                End If
                Return whichfield.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns the DBfieldcollection representing the fields in this view 
        ''' </summary>
        ''' <value></value>
        ''' <returns>DBFieldCollection</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built on first access and then reused from m_DbFields.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Returns the definition for the field
        ''' </summary>
        ''' <param name="whichField">the field</param>
        ''' <value></value>
        ''' <returns>DBField</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.StandardDirectoryCiscoSetList.Fields) As DBField
            Get
                ' This fills the shared cache through ViewFields if it is empty, then looks the
                ' field up by the enum member's name.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return CType(m_DbFields.Item(whichField.ToString), DBField)
            End Get
        End Property
        ''' <summary>
        ''' Returns the name of the view
        ''' </summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names are the keys GetFields stores and the names Fn returns, declared in
        ''' GetFields order.
        ''' </summary>
        Public Enum Fields
            GUID
            Button_Number
            IP_Address
            MAC_Address
            Device_Name
            Set_Device_Identifier
            Sync_Status
            Status_Date
            Set_Type_Name
            Switch_Name
            StandardDirectoryGUID
        End Enum
    End Class

    Partial Public Class StandardDirectoryCALTETIXSetList
        Implements IClsDatabaseView, IClsDataDefinition
#Region " SQL Query Data Definition Language "

        ''' <summary>
        ''' The constructor sets up nothing. The fields are built lazily by ViewFields.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Set meta properties for factory objects
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            ' This returns a new properties object listing the directory and set-device action
            ' classes.
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("StandardDirectory")
            props.ActionClass.Add("StandardSetDevice")
            Return props
        End Function
        ''' <summary>
        ''' The set device supplies GUID and its identifier, the button supplies the number and
        ''' directory GUID, and the CALTETIX device and station supply the MAC address and names.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New View.StandardDirectoryCALTETIXSetList.QuerySchema
            Dim objFields As New DBFieldCollection
            objFields.Add(sch.SetDevice(StandardSetDevice.Fields.GUID), Fields.GUID.ToString)
            objFields.Add(sch.Button(StandardButton.Fields.Button_Number), Fields.Button_Number.ToString)
            objFields.Add(sch.CALTETIXDevice(CALTETIXDevice.Fields.MAC_Address), Fields.MAC_Address.ToString)
            objFields.Add(sch.CALTETIXDevice(CALTETIXDevice.Fields.CALTETIX_Device_Name), Fields.CALTETIX_Device_Name.ToString)
            objFields.Add(sch.CALTETIXStation(CALTETIXStation.Fields.CALTETIX_Station_Name), Fields.CALTETIX_Station_Name.ToString)
            objFields.Add(sch.SetDevice(StandardSetDevice.Fields.Set_Device_Identifier), Fields.Set_Device_Identifier.ToString)
            objFields.Add(sch.SetType(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString)
            objFields.Add(sch.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
            objFields.Add(sch.Button(StandardButton.Fields.StandardDirectoryGUID), Fields.StandardDirectoryGUID.ToString)
            Return objFields
        End Function
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' sch holds the table objects for every table and column name in the join chain
                ' below.
                Dim sch As New View.StandardDirectoryCALTETIXSetList.QuerySchema
                Dim strSQL As New Text.StringBuilder(1024)
                strSQL.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSQL.Append([FROM])
                Dim oJoins As New DAOSqlJoin(strSQL)
                ' The CALTETIX chain uses inner joins throughout. A directory appears only when its CALTETIX
                ' address has a station and that station has a device.
                oJoins.AddInnerJoin(sch.Assoc.TableName, sch.Assoc.Fn(StandardDirectoryCALTETIXAddressAssoc.Fields.CALTETIXAddressGUID), sch.CALTETIXAddress.TableName, sch.CALTETIXAddress.Fn(CALTETIXAddress.Fields.GUID), True)
                ' An address linked to several stations yields one row per station at this point.
                oJoins.AddInnerJoin(sch.CALTETIXAddress.TableName, sch.CALTETIXAddress.Fn(CALTETIXAddress.Fields.GUID), sch.CALTETIXStationAddressAssoc.TableName, sch.CALTETIXStationAddressAssoc.Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID))
                oJoins.AddInnerJoin(sch.CALTETIXStationAddressAssoc.TableName, sch.CALTETIXStationAddressAssoc.Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXStationGUID), sch.CALTETIXStation.TableName, sch.CALTETIXStation.Fn(CALTETIXStation.Fields.GUID))
                oJoins.AddInnerJoin(sch.CALTETIXStation.TableName, sch.CALTETIXStation.Fn(CALTETIXStation.Fields.CALTETIXDeviceGUID), sch.CALTETIXDevice.TableName, sch.CALTETIXDevice.Fn(CALTETIXDevice.Fields.GUID))
                ' Buttons are reached through the directory GUID on the association, not through
                ' any CALTETIX record.
                oJoins.AddInnerJoin(sch.Assoc.TableName, sch.Assoc.Fn(StandardDirectoryCALTETIXAddressAssoc.Fields.StandardDirectoryGUID), sch.Button.TableName, sch.Button.Fn(StandardButton.Fields.StandardDirectoryGUID))
                ' Rows multiply here: an address with two stations, whose directory sits on three
                ' buttons, gives 2 × 3 = 6 rows.
                oJoins.AddInnerJoin(sch.Button.TableName, sch.Button.Fn(StandardButton.Fields.StandardSetDeviceGUID), sch.SetDevice.TableName, sch.SetDevice.Fn(StandardSetDevice.Fields.GUID))
                ' The switch is an inner join, so a set device with no switch is dropped, which
                ' also lets the WHERE below test every remaining row's switch type.
                oJoins.AddInnerJoin(sch.SetDevice.TableName, sch.SetDevice.Fn(StandardSetDevice.Fields.SwitchGUID), sch.Switch.TableName, sch.Switch.Fn(Switch.Fields.GUID))
                ' Set type is the only optional table, so a missing set type leaves Set_Type_Name
                ' null without dropping the row.
                oJoins.AddLeftOuterJoin(sch.SetDevice.TableName, sch.SetDevice.Fn(StandardSetDevice.Fields.SetTypeGUID), sch.SetType.TableName, sch.SetType.Fn(SetType.Fields.GUID))

                strSQL.Append([WHERE])
                ' Only switches of the CALTETIX type pass; the enum value is compared as a Byte.
                strSQL.Append(ADOMod.SQLExpr(sch.Switch.Fn(Switch.Fields.Switch_Type, True), "=", CByte(DTO.Table.Switch.SwitchType.CALTETIX_3C), GetType(Byte)))
                ' This returns the finished text: the select clause, FROM, the join chain and the
                ' switch-type condition.
                Return strSQL.ToString
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Member names are the keys GetFields stores, declared in the same order as GetFields adds
        ''' them.
        ''' </summary>
        Public Enum Fields
            GUID
            Button_Number
            MAC_Address
            CALTETIX_Device_Name
            CALTETIX_Station_Name
            Set_Device_Identifier
            Set_Type_Name
            Switch_Name
            StandardDirectoryGUID
        End Enum
    End Class
End Class
End Namespace
