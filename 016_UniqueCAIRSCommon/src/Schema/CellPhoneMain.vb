' Describes the CellPhoneMain table to the schema framework: its columns, unique constraints,
' foreign keys, indexes, schema changes, display metadata and the column names it gives to
' IUpdateCalls. The field definitions are built once per instance into a DBFieldCollection on the
' first read of DBFields. Every name lookup (Fn, DBFieldItem and the IUpdateCalls getters) goes
' through that collection, so each column name starts as the name of a Fields enum member and is
' returned as that field's PermName. The constraint, foreign key and index routines each receive
' the DataSet being built and read the CellPhoneMain table from it. Shared helpers let other
' schema classes point a Guid column at this table's GUID.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema

Namespace Schema
    Partial Public Class CellPhoneMain
        Implements IClsDatabaseSchema
        Implements IClsPrimaryRecord
        Implements IClsChangedSchema
        Implements View.IUpdateCalls

#Region "Meta schema properties"
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on each call. The two custom relationships link rows
        ''' by the Telephone_Number text rather than by GUID: the number is matched against
        ''' VendorImportedCallRecord.Extension and BilledAssignment.Item_Number_or_Name.
        ''' Telephone_Number is also the primary display field and is listed among the fields sync
        ''' needs. FnPrimaryRecordField and GUIDRelationship use the same field.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim MSP As New Unique.Meta.DBSchema.MetaSchemaProperties
            MSP.ActionClass.Add("CellPhone")
            ' The local side is resolved through Fn to its PermName. The foreign side is the enum
            ' member's name taken directly with ToString, with no lookup in that table's field
            ' collection.
            MSP.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, FN(CellPhoneMain.Fields.Telephone_Number), "VendorImportedCallRecord", Schema.VendorImportedCallRecord.Fields.Extension.ToString))
            MSP.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, FN(CellPhoneMain.Fields.Telephone_Number), "BilledAssignment", Schema.BilledAssignment.Fields.Item_Number_or_Name.ToString))
            MSP.PrimaryDisplayFieldList.Add(FN(Fields.Telephone_Number))
            MSP.AllowWorkOrderAttachment = True
            MSP.SwitchSyncProps.FieldsNeededBySync.Add(FN(Fields.Telephone_Number))
            Return MSP
        End Function
#End Region

#Region "IClsChangedSchema implementation"
        '''**************************************************************
        ''' <summary>
        '''     Gets changes in the schema so CAIRS can handle them, such as deletions, renames, etc.
        ''' </summary>
        ''' <returns>A list of schema changes to be handled on startup.</returns>
        ''' <remarks>
        '''     This function should build a list of changes in the schema.
        ''' </remarks>
        '''***************************************************************
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            ' Each new name comes from Fields.X.ToString, so renaming an enum member also changes
            ' where these entries point.
            Dim col As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
            ' Each old name pairs with a current field. The fifteen User_Miscellaneous columns map
            ' by number onto Cell_Misc_1 to Cell_Misc_15, and the five User_Date columns map onto
            ' Cell_Date_1 to Cell_Date_5. For example, User_Miscellaneous_7 pairs with
            ' Cell_Misc_7.
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_1", Fields.Cell_Misc_1.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_2", Fields.Cell_Misc_2.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_3", Fields.Cell_Misc_3.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_4", Fields.Cell_Misc_4.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_5", Fields.Cell_Misc_5.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_6", Fields.Cell_Misc_6.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_7", Fields.Cell_Misc_7.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_8", Fields.Cell_Misc_8.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_9", Fields.Cell_Misc_9.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_10", Fields.Cell_Misc_10.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_11", Fields.Cell_Misc_11.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_12", Fields.Cell_Misc_12.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_13", Fields.Cell_Misc_13.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_14", Fields.Cell_Misc_14.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_15", Fields.Cell_Misc_15.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Date_1", Fields.Cell_Date_1.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Date_2", Fields.Cell_Date_2.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Date_3", Fields.Cell_Date_3.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Date_4", Fields.Cell_Date_4.ToString, New DateTime(2011, 2, 24)))
            col.Add(New Utility.ChangeSchemaItem("User_Date_5", Fields.Cell_Date_5.ToString, New DateTime(2011, 2, 24)))
            ' The old name Vender pairs with the Vendor field, which GetFields defines as a Guid
            ' reference to the Vendor table, not as text.
            col.Add(New Utility.ChangeSchemaItem("Vender", Fields.Vendor.ToString, New DateTime(2011, 10, 4)))

            ' DeletedField takes only the old column name because no current field replaces it.
            ' BillingAccountGUID is not a Fields member, which matches HasBACGuid returning False
            ' below.
            col.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", New DateTime(2011, 12, 1)))
            Return col
        End Function
#End Region

#Region " IClsDatabaseSchema Implementation "

#Region "Properties and methods required to meet the requirements of IClsDatabaseSchema"
        ''' <summary>
        ''' Single source of the table name. Every DBField, constraint, relationship and SQL prefix
        ''' reads it through TableName.
        ''' </summary>
        Private Const TblName As String = "CellPhoneMain"
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return CellPhoneMain.TblName
            End Get
        End Property

        ''' <summary>
        ''' Cache for the field definitions, kept for the life of this instance. Each new
        ''' CellPhoneMain builds its own collection, including the temporary instances made by the
        ''' Shared helpers.
        ''' </summary>
        Private m_DbFields As Utilities.DBFieldCollection
        ''' <summary>
        ''' Create the collection of DBField() objects.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Creates a new collection and also stores it in m_DbFields, so a direct call replaces
            ' any cached collection. Each column name is the ToString of a Fields member. The
            ' positional arguments after the .NET type are an optional length, a DbFieldDefault,
            ' an optional SchemaRelationship, a description and, on some fields, a dropdown.
            m_DbFields = New DBFieldCollection

            ' GUID is the row key. CreateTableConstraints makes it unique, and RelateToGUID and
            ' GUIDRelationship point other tables at it.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None))


            ' Telephone_Number is the identifying text of a record. It is made unique in
            ' CreateTableConstraints and used for display, sync and the number-based relationships
            ' in GetMetaProperties.
            m_DbFields.Add(New DBField(TableName, Fields.Telephone_Number.ToString, True, GetType(System.String), 40, DbFieldDefault.TextBox,
                                       , , , "The telephone number for this cell phone."))

            ' Reference columns pass the target table's GUIDRelationship so the framework knows
            ' which table the Guid points to. The same six reference columns appear in
            ' CreateForeignKeyConstraints and CreateIndexes, so a new reference column belongs in
            ' all three places.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid),, DbFieldDefault.TextBox,
                Schema.Site.GUIDRelationship, , , "The site related to this cell phone."))
            m_DbFields.Add(New DBField(TableName, Fields.CellPhoneTypeGUID.ToString, True, GetType(System.Guid),, DbFieldDefault.TextBox,
                CellPhoneType.GUIDRelationship, , , "A reference to the type of cell phone.", , , True))
            m_DbFields.Add(New DBField(TableName, Fields.Sim_Number.ToString, False, GetType(String),, DbFieldDefault.TextBox,
                , , , "Number from SIM Card."))
            m_DbFields.Add(New DBField(TableName, Fields.PIN_Number.ToString, False, GetType(System.String),, DbFieldDefault.TextBox,
                , , , "PIN Number for this phone."))
            ' Vendor holds a Guid, not a name, and is related through Vendor.GUIDRelationship.
            ' Service_Provider below follows the same pattern with ServiceProvider.
            m_DbFields.Add(New DBField(TableName, Fields.Vendor.ToString, False, GetType(System.Guid),, DbFieldDefault.TextBox, Schema.Vendor.GUIDRelationship, , , "Reference to phone vendor.", , , True))


            m_DbFields.Add(New DBField(TableName, Fields.Service_Provider.ToString, False, GetType(System.Guid),, DbFieldDefault.TextBox,
                ServiceProvider.GUIDRelationship, , , "The name of the cell phone service provider.", , , True))
            ' Publishing_Option is stored as a Byte. Its choices come from
            ' DirectoryLine.PublishStatusDropDown rather than from a relationship.
            m_DbFields.Add(New DBField(TableName, Fields.Publishing_Option.ToString, True, GetType(System.Byte),, DbFieldDefault.TextBox, , , ,
                "The publishing option for this number.", , Schema.DirectoryLine.PublishStatusDropDown))
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid),,
                DbFieldDefault.TextBox, OrgData.GUIDRelationship, , , "The organization related to this cell phone."))


            ' SubscriberGUID is the only field here that carries both a relationship and a
            ' dropdown, SetMain.DropdownSubscriber.
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid),,
                DbFieldDefault.TextBox, SubscriberMain.GUIDRelationship, , , "The subscriber related to this cell phone.", ,
                New SetMain.DropdownSubscriber))
            m_DbFields.Add(New DBField(TableName, Fields.End_User.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox,
                , , , "This is the name of the person who will be using this cellular device, probably to make calls or send text messages and maybe even read email. " _
                & "I don't really know, I guess you could put whatever you want here since it is just a text field."))
            m_DbFields.Add(New DBField(TableName, Fields.Job_Title.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox,
                , , , "The job title of the person that uses this cell phone."))

            m_DbFields.Add(New DBField(TableName, Fields.Order_Number.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "Order number used to acquire this cell phone."))

            m_DbFields.Add(New DBField(TableName, Fields.Purchase_Order_Number.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "Purchase Order Number for acquisition of this cell phone."))

            m_DbFields.Add(New DBField(TableName, Fields.Cell_Phone_Install_Date.ToString, False, GetType(System.DateTime),, DbFieldDefault.TextBox, , , , "The install date of the cell phone.  This date was added in the 19200 release, and is filled out automatically when a new cell phone is created."))
            m_DbFields.Add(New DBField(TableName, Fields.Purchase_Tracking_Number.ToString, False, GetType(System.String), 255, DbFieldDefault.TextBox, , , , "The tracking number that relates to the purchase of the device."))
            m_DbFields.Add(New DBField(TableName, Fields.Tariff.ToString, False, GetType(System.String), 255, DbFieldDefault.TextBox, , , , "The name for the taxes or duty to be paid as it relates to this charge. This could also be a calling plan that relates to this charge."))

            ' These Cell_Misc and Cell_Date fields are the targets of the User_Miscellaneous and
            ' User_Date entries in GetChanges. Adding another one needs a new Fields member,
            ' because its name is taken from the enum.
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_1.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_2.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_3.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_4.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_5.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_6.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_7.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_8.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_9.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_10.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_11.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_12.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_13.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_14.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_15.ToString, False, GetType(System.String), 50, DbFieldDefault.TextBox, , , , "An extra field for user defined data."))

            m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_1.ToString, False, GetType(System.DateTime),, DbFieldDefault.TextBox, , , , "An extra field for user defined dates."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_2.ToString, False, GetType(System.DateTime),, DbFieldDefault.TextBox, , , , "An extra field for user defined dates."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_3.ToString, False, GetType(System.DateTime),, DbFieldDefault.TextBox, , , , "An extra field for user defined dates."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_4.ToString, False, GetType(System.DateTime),, DbFieldDefault.TextBox, , , , "An extra field for user defined dates."))
            m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_5.ToString, False, GetType(System.DateTime),, DbFieldDefault.TextBox, , , , "An extra field for user defined dates."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazy accessor behind every lookup. The first read calls GetFields, and later reads
        ''' return the same collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Reads the CellPhoneMain table from dsNew, so that table must already be in the DataSet.
        ''' The GUID constraint is built through BuildConstraintArgs so it can name the Sets file
        ''' group. Telephone_Number gets a plain unique constraint, so no two rows may hold the same
        ''' number.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Dim argsGUIDPK As New BuildConstraintArgs
            argsGUIDPK.Table = dsNew.Tables(Me.TableName)
            argsGUIDPK.SetFieldsToIndex(Me.FN(Fields.GUID))
            argsGUIDPK.FileGroup = "Sets"
            CreateUNIQUEConstraint(argsGUIDPK)

            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.FN(Fields.Telephone_Number))
        End Sub

        ''' <summary>
        ''' Links each of the six reference columns to its target table. Rule.None is passed for
        ''' both delete and update, so the relation itself makes no change to rows here when a
        ''' target row is deleted or its key changes.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            CellPhoneType.RelateToGUID(dsNew, TableName, Me.FN(Fields.CellPhoneTypeGUID), Rule.None, Rule.None)

            OrgData.RelateToOrganizationGUID(dsNew, Me.TableName, Me.FN(Fields.OrganizationGUID), Rule.None, Rule.None)

            SubscriberMain.RelateToSubscriberMainGuid(dsNew, Me.TableName, Me.FN(Fields.SubscriberGUID), Rule.None, Rule.None)

            Site.RelateToSiteGuid(dsNew, Me.TableName, Me.FN(Fields.SiteGUID), Rule.None, Rule.None)
            Vendor.RelateToVendorGUID(dsNew, Me.TableName, Me.FN(Fields.Vendor), Rule.None, Rule.None)

            ServiceProvider.RelateToServiceProviderGUID(dsNew, Me.TableName, Me.FN(Fields.Service_Provider), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Adds a non-unique index on each of the same six reference columns. GUID and
        ''' Telephone_Number are not listed because they already have unique constraints from
        ''' CreateTableConstraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.FN(Fields.CellPhoneTypeGUID))

            CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.FN(Fields.OrganizationGUID))

            CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.FN(Fields.SubscriberGUID))

            CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.FN(Fields.SiteGUID))
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.FN(Fields.Vendor))

            CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.FN(Fields.Service_Provider))
        End Sub

        ''' <summary>
        ''' This is the default property, so an instance can be indexed directly with a Fields
        ''' member, as in tbl(Fields.Tariff). The lookup uses the member's name as the key in
        ''' DBFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName rather than the enum name. With IncludeTableInName set, the
        ''' table name and a dot are put in front; for example, a Telephone_Number whose PermName is
        ''' Telephone_Number becomes CellPhoneMain.Telephone_Number. Calls written as FN elsewhere
        ''' in this class reach this property because Visual Basic names are case-insensitive.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFN As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    strFN = Me.TableName & "." & strFN
                End If
                Return strFN
            End Get
        End Property

        '''**************************************************************
        ''' <summary>
        '''     Return a string that can be used in an SQL statement.
        '''     This is here to help eliminate errors.
        ''' </summary>
        ''' <param name="WhichField">The database field to use to generate the string.</param>
        ''' <param name="Value">The value to use.</param>
        ''' <returns>A SQL snippet for a WHERE clause.</returns>
        '''***************************************************************
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended unchanged after Operator, so it must already be a valid SQL operand
            ' such as a qualified column name or a quoted literal. For example, passing GUID, "=" and
            ' "X.CellGUID" yields "CellPhoneMain.GUID=X.CellGUID" when PermName matches the enum
            ' name.
            Return Me.FN(WhichField, True) & [Operator] & Value
        End Function

#End Region

        ''' <summary>
        ''' Plain-text description of the table. No Implements clause on it binds it to an interface
        ''' member in this class.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of cell phones.  Cell phone records provide an alternative to using set management to manage cell phones."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
#End Region

#Region " Schema Relationship Methods "

        ''' <summary>
        ''' Lets another schema class add a foreign key from one of its columns to
        ''' CellPhoneMain.GUID. A temporary instance supplies the table name and the GUID column's
        ''' PermName, so callers pass only their own table, their column and the two rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim tbl As New CellPhoneMain
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.FN(CellPhoneMain.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Describes a reference to this table as the key GUID paired with Telephone_Number, the
        ''' same field used for display. Other schema classes pass this to their DBField
        ''' definitions, in the same way this class passes Site.GUIDRelationship for SiteGUID.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tbl As New CellPhoneMain
            Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString, Fields.Telephone_Number.ToString)
        End Function

#End Region

#Region " IClsPrimaryRecord Implementation "
        ''' <summary>
        ''' Names the primary record field by PermName, without the table prefix.
        ''' </summary>
        Public ReadOnly Property FnPrimaryRecordField As String Implements IClsPrimaryRecord.FnPrimaryRecordField
            Get
                Return Me.FN(Fields.Telephone_Number)
            End Get
        End Property

#End Region

#Region " Override implementation "

#Region " IUpdateCalls implementation "
        ''' <summary>
        ''' This getter always throws. Callers must check HasBACGuid, which returns False, before
        ''' asking for this name.
        ''' </summary>
        Public ReadOnly Property FnBACGuid(Optional includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnBACGuid
            Get
                Throw New ApplicationException("This implementation of IUpdateCalls does not have an available BillingAccountGUID.")
            End Get
        End Property
        Public ReadOnly Property HasBACGuid As Boolean Implements View.IUpdateCalls.HasBACGuid
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The IUpdateCalls name getters map onto this table's own columns. Each one passes
        ''' includeTableName on to Fn, so True gives a name such as CellPhoneMain.SiteGUID.
        ''' </summary>
        Public ReadOnly Property FnNumber(Optional includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnNumber
            Get
                Return Me.FN(Fields.Telephone_Number, includeTableName)
            End Get
        End Property

        Public ReadOnly Property FnSiteGUID(Optional includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnSiteGUID
            Get
                Return Me.FN(Fields.SiteGUID, includeTableName)
            End Get
        End Property

        Public ReadOnly Property FnOrganizationGUID(Optional includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnOrganizationGUID
            Get
                Return Me.FN(Fields.OrganizationGUID, includeTableName)
            End Get
        End Property

        ''' <summary>
        ''' This property is Private but can still be reached through the IUpdateCalls interface,
        ''' because an Implements clause binds a member whatever its access level.
        ''' </summary>
        Private ReadOnly Property FnSubscriberGUID(Optional includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnSubscriberGUID
            Get
                Return Me.FN(Fields.SubscriberGUID, includeTableName)
            End Get
        End Property

        ''' <summary>
        ''' Returns True because FnSiteGUID resolves to a real column, SiteGUID.
        ''' </summary>
        Public ReadOnly Property HasSiteGuid() As Boolean Implements View.IUpdateCalls.HasSiteGuid
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' This table has no customer code column. HasCustomerCodeGUID reports False, and callers
        ''' should test it before using this result.
        ''' </summary>
        Public Function FnCustomerCodeGUID(Optional includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnCustomerCodeGUID
            Return String.Empty
        End Function
        Public ReadOnly Property HasCustomerCodeGUID As Boolean Implements View.IUpdateCalls.HasCustomerCodeGUID
            Get
                Return False
            End Get
        End Property

#End Region
#End Region

        ''' <summary>
        ''' Member names double as column names through ToString in GetFields, GetChanges and the
        ''' relationship helpers, so renaming a member renames the column it maps to. The numeric
        ''' values follow declaration order from zero, but the code shown here uses only the names.
        ''' </summary>
        Public Enum Fields
            Telephone_Number
            Cell_Misc_1
            Cell_Misc_2
            Cell_Misc_3
            Cell_Misc_4
            Cell_Misc_5
            Cell_Misc_6
            Cell_Misc_7
            Cell_Misc_8
            Cell_Misc_9
            Cell_Misc_10
            Cell_Misc_11
            Cell_Misc_12
            Cell_Misc_13
            Cell_Misc_14
            Cell_Misc_15
            Cell_Date_1
            Cell_Date_2
            Cell_Date_3
            Cell_Date_4
            Cell_Date_5
            Vendor
            GUID
            SiteGUID
            CellPhoneTypeGUID
            Sim_Number
            PIN_Number
            Service_Provider
            Publishing_Option
            OrganizationGUID
            SubscriberGUID
            End_User
            Job_Title
            Order_Number
            Purchase_Order_Number
            Cell_Phone_Install_Date
            Purchase_Tracking_Number
            Tariff
            ''' <summary>
            ''' The members from here to the end are not added in GetFields, so DBFields has no
            ''' entry under their names for DBFieldItem or Fn to find.
            ''' </summary>
            CellPhoneKey
            TelephoneNumber
            AssignedSiteGUID
            WorkOrderNumber
            TimeDate
            FriendlyName
            CommitmentStartDate
            BillingAccount
            Cellular_Phone_Number_Provided_By
            Cellular_Carrier_GUID
            Vendor_GUID
        End Enum
    End Class

End Namespace
