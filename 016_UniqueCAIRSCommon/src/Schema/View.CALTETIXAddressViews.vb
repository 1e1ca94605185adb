' Describes several database views as column lists plus generated SELECT text, one nested class
' per view inside the View class. For each view, GetFields builds the column collection by pairing
' a source column with a view alias taken from that class's Fields enum. ViewFields builds that
' collection only when m_DbFields is Nothing and caches it there, and ViewFieldItem and
' CreateViewSelectQueryText both read the columns through ViewFields. The SELECT text is the
' column list, then FROM, then the joins in order. Fn gives the alias alone or prefixed with the
' view's literal name, and GetMetaProperties reports the names of the action classes tied to a
' view.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CoreBase

Namespace Schema
    Partial Public Class View


        Partial Public Class TdmToVoipProjectItemsAllData
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Writes straight into m_DbFields and returns it, so a call replaces any cached
            ''' collection. Each DBField takes the source table or view name, the source column, the
            ''' view alias from Fields and the .NET type. CreateViewSelectQueryText walks this
            ''' collection in order, so the order of the Add calls here is the column order of the
            ''' SELECT.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim objTemp As New DBFieldCollection
                ' ViewFields calls this only when m_DbFields is Nothing, so in normal use the
                ' collection is built once per instance.
                m_DbFields = New DBFieldCollection

                Dim dbItem As DBField

                ' GUID
                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.GUID.ToString, Fields.GUID.ToString, GetType(Guid))
                m_DbFields.Add(dbItem)

                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.ProjectGuid.ToString, Fields.ProjectGuid.ToString, GetType(Guid))
                m_DbFields.Add(dbItem)

                ' The set GUID comes from the joined SetMain row and is exposed under the alias
                ' SetMainGuid.
                dbItem = New DBField("SetMain", SetMain.Fields.GUID.ToString, Fields.SetMainGuid.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.Selected.ToString, Fields.Selected.ToString, GetType(Boolean))
                m_DbFields.Add(dbItem)
                ' Old number
                dbItem = New DBField("PrimaryNumberOnSet", View.PrimaryNumberOnSet.Fields.Directory_Number.ToString, Fields.Old_Number.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                ' New number
                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.VoIP_Number.ToString, Fields.New_Number.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                ' Status
                dbItem = New DBField(String.Empty, CreateStatusText, Fields.Conversion_Status.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                ' Old port
                dbItem = New DBField("PortDetail", PortDetail.Fields.Port_Name.ToString, Fields.Old_Port.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                dbItem = New DBField("SetType", SetType.Fields.Set_Type_Name.ToString, Fields.Old_Set_Type.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                'Building
                dbItem = New DBField("Building", Building.Fields.Building_Name.ToString, Fields.Building_Name.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                'Organization
                dbItem = New DBField("OrgData", OrgData.Fields.Organization_Name.ToString, Fields.Organization_Name.ToString, GetType(String))
                m_DbFields.Add(dbItem)

                ' These four Boolean options are copied unchanged from the project item row.
                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.Convert_To_Existing_VoIP_Number.ToString, Fields.Convert_To_Existing_VoIP_Number.ToString, GetType(Boolean))
                m_DbFields.Add(dbItem)
                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.Copy_Facilities.ToString, Fields.Copy_Facilities.ToString, GetType(Boolean))
                m_DbFields.Add(dbItem)
                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.Copy_Accounting.ToString, Fields.Copy_Accounting.ToString, GetType(Boolean))
                m_DbFields.Add(dbItem)
                dbItem = New DBField("TDMToVoipProjectItems", TDMToVoipProjectItems.Fields.Move_Equipment.ToString, Fields.Move_Equipment.ToString, GetType(Boolean))
                m_DbFields.Add(dbItem)
                ' Returns the same instance that was stored in m_DbFields, so ViewFields and
                ' ViewFieldItem share it.
                Return m_DbFields
            End Function
            ''' <summary>
            ''' Passes an empty table name, the Conversion_Status column name and the
            ''' ConversionProcessingState enum type to ADOMod.CreateViewFieldFromEnum. The returned
            ''' text becomes the source of the Conversion_Status view column.
            ''' </summary>
            Private Function CreateStatusText() As String
                Dim iTDMToVoipProjectItems = New TDMToVoipProjectItems
                Return ADOMod.CreateViewFieldFromEnum(String.Empty, TDMToVoipProjectItems.Fields.Conversion_Status.ToString, GetType(TDMToVoipProjectItems.ConversionProcessingState))
            End Function

            ''' <summary>
            ''' The table and view objects are created only to read their TableName, ViewName and
            ''' qualified column names through Fn. The result is the select list from ViewFields,
            ''' then FROM the project items table, then two inner joins followed by LEFT JOINs.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim tableTDMToVoipProjectItems = New TDMToVoipProjectItems
                    Dim tableSetMain = New SetMain
                    Dim viewPrimaryNumberOnSet = New View.PrimaryNumberOnSet
                    Dim tablePortDetail = New PortDetail
                    Dim tableSetType = New SetType
                    Dim tableAssignment = New Assignment
                    Dim tableCrossConnect = New CrossConnect
                    Dim tableBuilding = New Building
                    Dim tableOrgData = New OrgData

                    ' 1500 is only the initial capacity, and the builder grows if the query is
                    ' longer.
                    Dim iSQL = New System.Text.StringBuilder(1500)
                    iSQL.Append("SELECT ")

                    ' Starts False by default and turns True after the first field is written, so
                    ' a comma goes before every field except the first. For example, fields A, B
                    ' and C give "SELECT A,B,C".
                    Dim isFirst As Boolean
                    For Each dbItem As DBField In ViewFields
                        If isFirst Then
                            iSQL.Append(",")
                        End If
                        If dbItem.PermName = Fields.Conversion_Status.ToString Then
                        End If
                        ' Each field renders its own select-list fragment for the requested
                        ' databaseType, so the same view definition can serve different database
                        ' types.
                        iSQL.Append(dbItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        isFirst = True
                    Next

                    ' Every fragment starts or ends with a space, so the appended pieces never run
                    ' together.
                    iSQL.Append($" FROM {tableTDMToVoipProjectItems.TableName} ")
                    ' Inner join: project items whose SetMainGuid matches no SetMain row are
                    ' excluded.
                    iSQL.Append($"JOIN {tableSetMain.TableName} on {tableTDMToVoipProjectItems.Fn(TDMToVoipProjectItems.Fields.SetMainGuid, True)} = {tableSetMain.Fn(SetMain.Fields.GUID, True)} ")
                    ' The second inner join also excludes sets with no row in PrimaryNumberOnSet,
                    ' which supplies Old_Number.
                    iSQL.Append($"JOIN {viewPrimaryNumberOnSet.ViewName} on {tableSetMain.Fn(SetMain.Fields.GUID, True)} = {viewPrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.GUID, True)} ")
                    ' From here on the joins are LEFT JOINs, so a missing port, set type,
                    ' assignment, cross connect, building or organization gives nulls instead of
                    ' dropping the item.
                    iSQL.Append($"LEFT JOIN {tablePortDetail.TableName} on {tableSetMain.Fn(SetMain.Fields.PortGUID, True)} = {tablePortDetail.Fn(PortDetail.Fields.GUID, True)} ")
                    iSQL.Append($"LEFT JOIN {tableSetType.TableName} on {tableSetMain.Fn(SetMain.Fields.SetTypeGUID, True)} = {tableSetType.Fn(SetType.Fields.GUID, True)} ")
                    ' Assignment is joined on the set GUID, and CrossConnect on the assignment
                    ' GUID. Building depends on both links, so Building_Name is null if either one
                    ' is missing.
                    iSQL.Append($"LEFT JOIN {tableAssignment.TableName} on {tableSetMain.Fn(SetMain.Fields.GUID, True)} = {tableAssignment.Fn(Assignment.Fields.SetGUID, True)} ")
                    iSQL.Append($"LEFT JOIN {tableCrossConnect.TableName} on {tableAssignment.Fn(Assignment.Fields.GUID, True)} = {tableCrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True)} ")
                    iSQL.Append($"LEFT JOIN {tableBuilding.TableName} on {tableCrossConnect.Fn(CrossConnect.Fields.BuildingGUID, True)} = {tableBuilding.Fn(Building.Fields.GUID, True)} ")
                    iSQL.Append($"LEFT JOIN {tableOrgData.TableName} on {tableSetMain.Fn(SetMain.Fields.OrganizationGUID, True)} = {tableOrgData.Fn(OrgData.Fields.GUID, True)} ")
                    Return iSQL.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member name, which matches the alias given in GetFields. With
            ''' includeViewName it is prefixed by the literal class name, so Fn(Fields.Old_Number,
            ''' True) gives "TdmToVoipProjectItemsAllData.Old_Number".
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return $"TdmToVoipProjectItemsAllData.{whichField.ToString}"
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' One property serves both DataFields and ViewFields. The first read builds the
            ''' collection through GetFields and later reads return the cached one.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Reading ViewFields fills the cache before the lookup. The lookup key is the enum
            ''' name, which works because GetFields registered every column under Fields.X.ToString.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Serves both TableOrViewName and ViewName from ViewNameShared.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Each member name is used verbatim as a column alias in GetFields and as the key for
            ''' ViewFieldItem and Fn. Renaming a member renames the column in the generated SQL.
            ''' </summary>
            Public Enum Fields
                GUID
                ProjectGuid
                SetMainGuid
                Selected
                Old_Number
                New_Number
                Conversion_Status
                Old_Port
                Old_Set_Type
                Building_Name
                Organization_Name
                Convert_To_Existing_VoIP_Number
                Copy_Facilities
                Copy_Accounting
                Move_Equipment
            End Enum
        End Class

        Partial Public Class CALTETIXStationAddressAssocView
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Lists the action classes tied to this view: CALTETIXStation and CALTETIXAddress.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim r = New MetaSchemaProperties
                r.ActionClass.Add("CALTETIXStation")
                r.ActionClass.Add("CALTETIXAddress")
                Return r
            End Function

            ''' <summary>
            ''' The station GUID and the assignment flags come from the association table. Only
            ''' CALTETIX_Address_Number comes from CALTETIXAddress.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' QuerySchema supplies a source DBField for a table column, picked by that table's
                ' Fields enum. Each Add then registers it under this view's alias.
                Dim s = New QuerySchema

                Dim objTemp As New DBFieldCollection

                objTemp.Add(s.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIXStationGUID), Fields.CALTETIXStationGUID.ToString)
                ' Only the address GUID is added through AddWithoutRelationship, while every other
                ' column uses Add.
                objTemp.AddWithoutRelationship(s.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID), Fields.CALTETIXAddressGUID.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Number), Fields.CALTETIX_Address_Number.ToString)
                objTemp.Add(s.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Primary_Address), Fields.CALTETIX_Station_Address_Is_Primary_Address.ToString)
                objTemp.Add(s.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Is_Owner), Fields.CALTETIX_Station_Address_Is_Owner.ToString)
                objTemp.Add(s.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Do_Not_Disturb), Fields.CALTETIX_Station_Address_Do_Not_Disturb.ToString)
                objTemp.Add(s.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Message_Waiting), Fields.CALTETIX_Station_Address_Message_Waiting.ToString)
                objTemp.Add(s.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIX_Station_Address_Group_Priority), Fields.CALTETIX_Station_Address_Group_Priority.ToString)

                ' Returns a new collection each call. Unlike the project items view, it does not
                ' write m_DbFields itself, and ViewFields stores the result.
                Return objTemp
            End Function

            ''' <summary>
            ''' CreateSelectClause turns ViewFields into the select list, and FROM follows it.
            ''' DAOSqlJoin is given the same StringBuilder, and the builder's text is returned after
            ''' the join is added.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' This QuerySchema instance is used only for the table names and qualified
                    ' column names in the join.
                    Dim s = New QuerySchema
                    Dim sql = New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType))
                    sql.Append(FROM)
                    Dim dao = New Root.DAOCore.DAOSqlJoin(sql)
                    ' Inner join: association rows whose CALTETIXAddressGUID has no CALTETIXAddress row are
                    ' left out of the view.
                    dao.AddInnerJoin(s.schCaltetixStatAddrAssoc.TableName, s.schCaltetixStatAddrAssoc.Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID), s.schCALTETIXAddress.TableName, s.schCALTETIXAddress.Fn(CALTETIXAddress.Fields.GUID), True)
                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' The prefix is the literal "CALTETIXStationAddressAssocView", so
            ''' Fn(Fields.CALTETIXStationGUID, True) gives
            ''' "CALTETIXStationAddressAssocView.CALTETIXStationGUID".
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return $"CALTETIXStationAddressAssocView.{whichField.ToString}"
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Serves both interfaces from one lazily built collection stored in m_DbFields.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Reading ViewFields fills the cache before the lookup, so the lookup never runs
            ''' against Nothing.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns ViewNameShared for both the data-definition and the view interfaces.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names are the column aliases registered in GetFields and the keys used by
            ''' ViewFieldItem and Fn.
            ''' </summary>
            Public Enum Fields
                CALTETIXStationGUID
                CALTETIXAddressGUID
                CALTETIX_Address_Number
                CALTETIX_Station_Address_Is_Primary_Address
                CALTETIX_Station_Address_Is_Owner
                CALTETIX_Station_Address_Do_Not_Disturb
                CALTETIX_Station_Address_Message_Waiting
                CALTETIX_Station_Address_Group_Priority
            End Enum
        End Class

        Partial Public Class CALTETIXUserAddresses
            Implements IClsDatabaseView, IClsDataDefinition
            ''' <summary>
            ''' Lists the action classes tied to this view: CALTETIXStation, CALTETIXAddress and CALTETIXUser.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                ' CALTETIXUser is listed here in addition to the two classes of the station view.
                Dim r = New MetaSchemaProperties
                r.ActionClass.Add("CALTETIXStation")
                r.ActionClass.Add("CALTETIXAddress")
                r.ActionClass.Add("CALTETIXUser")
                Return r
            End Function

            ''' <summary>
            ''' CALTETIXUserGUID is taken from CALTETIXUser and the rest from CALTETIXAddress. The user-address
            ''' association table is joined but adds no columns of its own.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim s = New QuerySchema
                Dim objTemp As New DBFieldCollection
                ' Only the user GUID comes from the user table, so rows differ from each other
                ' only in their address columns.
                objTemp.Add(s.schCaltetixUser(CALTETIXUser.Fields.GUID), Fields.CALTETIXUserGUID.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.GUID), Fields.CALTETIXAddressGUID.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Number), Fields.CALTETIX_Address_Number.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_First_Name), Fields.CALTETIX_Address_FirstName.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Last_Name), Fields.CALTETIX_Address_LastName.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Type), Fields.CALTETIX_Address_Type.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Mailbox_Name), Fields.CALTETIX_Address_Mailbox_Name.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Primary), Fields.CALTETIX_Address_Primary.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Category), Fields.CALTETIX_Address_Category.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Behavior), Fields.CALTETIX_Address_Behavior.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Show_In_Phonebook), Fields.CALTETIX_Address_Show_In_Phonebook.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Aware_In_IVR), Fields.CALTETIX_Address_Aware_In_IVR.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_AA_Permissions), Fields.CALTETIX_Address_AA_Permissions.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Recording_Type), Fields.CALTETIX_Address_Recording_Type.ToString)
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Assigned), Fields.CALTETIX_Address_Assigned.ToString)
                Return objTemp
            End Function

            ''' <summary>
            ''' The join chain runs from the user table through the user-address association to the
            ''' address table, all inner joins. Users with no association, and associations whose
            ''' address row is missing, produce no rows. A user linked to two addresses produces two
            ''' rows with the same CALTETIXUserGUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim s = New QuerySchema
                    Dim sql = New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType))
                    sql.Append(FROM)
                    Dim dao = New Root.DAOCore.DAOSqlJoin(sql)
                    ' Only the first join of the chain passes True. The second continues from the
                    ' association table without it.
                    dao.AddInnerJoin(s.schCaltetixUser.TableName, s.schCaltetixUser.Fn(CALTETIXUser.Fields.GUID), s.schCaltetixUserAddrAssoc.TableName, s.schCaltetixUserAddrAssoc.Fn(CALTETIXUserAddressAssoc.Fields.CALTETIXUserGUID), True)
                    dao.AddInnerJoin(s.schCaltetixUserAddrAssoc.TableName, s.schCaltetixUserAddrAssoc.Fn(CALTETIXUserAddressAssoc.Fields.CALTETIXAddressGUID), s.schCALTETIXAddress.TableName, s.schCALTETIXAddress.Fn(CALTETIXAddress.Fields.GUID))
                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' The prefix is the literal "CALTETIXUserAddresses", matching the class name, so
            ''' Fn(Fields.CALTETIX_Address_Type, True) gives
            ''' "CALTETIXUserAddresses.CALTETIX_Address_Type".
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return $"CALTETIXUserAddresses.{whichField.ToString}"
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds once through GetFields, then returns the cached collection for both
            ''' interfaces.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' The key is the enum member name, which matches the alias each column was added under
            ''' in GetFields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns ViewNameShared for both the data-definition and the view interfaces.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names double as column aliases and lookup keys, so they must stay in step
            ''' with the names used in GetFields.
            ''' </summary>
            Public Enum Fields
                CALTETIXUserGUID
                CALTETIXAddressGUID
                CALTETIX_Address_Number
                CALTETIX_Address_FirstName
                CALTETIX_Address_LastName
                CALTETIX_Address_Type
                CALTETIX_Address_Mailbox_Name
                CALTETIX_Address_Primary
                CALTETIX_Address_Category
                CALTETIX_Address_Behavior
                CALTETIX_Address_Show_In_Phonebook
                CALTETIX_Address_Aware_In_IVR
                CALTETIX_Address_AA_Permissions
                CALTETIX_Address_Recording_Type
                CALTETIX_Address_Assigned
            End Enum
        End Class

        Partial Public Class CALTETIXUserAddressAssocView
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Lists the action classes tied to this view: CALTETIXStation, CALTETIXAddress and CALTETIXUser.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim r = New MetaSchemaProperties
                r.ActionClass.Add("CALTETIXStation")
                r.ActionClass.Add("CALTETIXAddress")
                r.ActionClass.Add("CALTETIXUser")
                Return r
            End Function

            ''' <summary>
            ''' Everything except CALTETIX_Address_Number comes from the association table, including the
            ''' user GUID and the address flags.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim s = New QuerySchema
                Dim objTemp As New DBFieldCollection
                ' The user GUID is taken from the association row, not from a user table, and no
                ' user table is joined in this view.
                objTemp.Add(s.schCaltetixUserAddrAssoc(CALTETIXUserAddressAssoc.Fields.CALTETIXUserGUID), Fields.CALTETIXUserGUID.ToString)
                ' The address number is the only column that needs the joined CALTETIXAddress row.
                objTemp.Add(s.schCALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Number), Fields.CALTETIX_Address_Number.ToString)
                objTemp.Add(s.schCaltetixUserAddrAssoc(CALTETIXUserAddressAssoc.Fields.CALTETIX_User_Address_Is_Primary_Address), Fields.CALTETIX_User_Address_Is_Primary_Address.ToString)
                objTemp.Add(s.schCaltetixUserAddrAssoc(CALTETIXUserAddressAssoc.Fields.CALTETIX_User_Address_Is_Preferred_Address), Fields.CALTETIX_User_Address_Is_Preferred_Address.ToString)
                objTemp.Add(s.schCaltetixUserAddrAssoc(CALTETIXUserAddressAssoc.Fields.CALTETIX_User_Address_Include_In_Presence), Fields.CALTETIX_User_Address_Include_In_Presence.ToString)
                objTemp.Add(s.schCaltetixUserAddrAssoc(CALTETIXUserAddressAssoc.Fields.CALTETIX_User_Address_Offer_Calls), Fields.CALTETIX_User_Address_Offer_Calls.ToString)
                Return objTemp
            End Function

            ''' <summary>
            ''' The select list and FROM come first, then the single inner join to CALTETIXAddress.
            ''' Associations whose address row is missing are dropped.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim s = New QuerySchema
                    Dim sql = New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType))
                    sql.Append(FROM)
                    Dim dao = New Root.DAOCore.DAOSqlJoin(sql)
                    ' The association table is the left side of the single join and, as the first
                    ' join, it passes True.
                    dao.AddInnerJoin(s.schCaltetixUserAddrAssoc.TableName, s.schCaltetixUserAddrAssoc.Fn(CALTETIXUserAddressAssoc.Fields.CALTETIXAddressGUID), s.schCALTETIXAddress.TableName, s.schCALTETIXAddress.Fn(CALTETIXAddress.Fields.GUID), True)
                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Same naming rule as the other views. The prefix is the literal
            ''' "CALTETIXUserAddressAssocView", not taken from ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return $"CALTETIXUserAddressAssocView.{whichField.ToString}"
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the column list once through GetFields and caches it in m_DbFields for later
            ''' reads.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks up by enum name after ViewFields has filled the cache.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns ViewNameShared for both implemented interfaces.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names are the view's column aliases. No GUID for the address is exposed, only
            ''' its number.
            ''' </summary>
            Public Enum Fields
                CALTETIXUserGUID
                CALTETIX_Address_Number
                CALTETIX_User_Address_Is_Primary_Address
                CALTETIX_User_Address_Is_Preferred_Address
                CALTETIX_User_Address_Include_In_Presence
                CALTETIX_User_Address_Offer_Calls
            End Enum
        End Class

        Partial Public Class CALTETIXAddressStations
            Implements IClsDatabaseView, IClsDataDefinition


        End Class


    End Class
End Namespace
