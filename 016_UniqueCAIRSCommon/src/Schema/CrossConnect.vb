' Describes the cross connect table to the schema builder: columns with types, lengths, defaults
' and dropdowns, two renamed columns, foreign keys, an index, unique constraints, and the route
' from a row to its assignment's number or name. DBFields builds the DBField collection once per
' instance through GetFields, and DBFieldItem, Fn and SQLJoin map Fields members to stored column
' names through it, so most members depend on it. The Create methods find the table in the given
' DataSet by TableName, and the foreign keys also need the Assignment, Building and PortDetail
' tables in that DataSet. Shared helpers let CrossTerminal and CrossJack point at this table.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ADOMod

Namespace Global.Unique.CAIRS.Common.Schema

    Partial Public Class CrossConnect
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema, IClsPrimaryRecordInExternalTable, IClsPrimaryRecordInExternalTable_ComplexDefinition

        ''' <summary>
        ''' Tags the table with the action class "ConnectionGroup"; CrossJack and CrossTerminal
        ''' return the same value, so all three tables share that action class.
        ''' </summary>
        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret = New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add("ConnectionGroup")
            Return ret
        End Function
        ''' <summary>
        ''' Lists columns whose stored form changed. Each ChangeSchemaItem pairs a former column
        ''' name, given as a literal, with the current name taken from Fields and with a Date.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lst = New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)

            ' At 3.4 database version (3.3.4  release) the Dedication Plant field was changed from an eyes/no to a number field.
            lst.Add(New Utility.ChangeSchemaItem("DedicatedPlant", Fields.Dedicated_Plant.ToString(), New Date(2010, 3, 17)))

            ' The former PortGUID column corresponds to DedicatedPortGUID. PortGUID and
            ' DedicatedPlant are both still members of Fields, but GetFields adds neither of them
            ' as a column.
            lst.Add(New Utility.ChangeSchemaItem("PortGUID", Fields.DedicatedPortGUID.ToString(), New Date(2014, 9, 24)))

            Return lst

        End Function


#Region "CrossConnect Schema"

        ''' <summary>
        ''' Every DBField, Fn result and DataSet lookup in this class uses TblName through this
        ''' property. It must therefore match the table's name inside the DataSet passed to the
        ''' Create methods.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Stores the new collection in m_DbFields as well as returning it. DBFields calls it only
        ''' while m_DbFields is Nothing, and any further call would replace the cached collection
        ''' with a fresh one. The collection holds the columns in the order they are added here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' The key column. DbFieldDefault.NewGUID gives each new row its own Guid, and
            ' Fn(Fields.GUID) is the parent column of every foreign key that
            ' RelateToCrossConnectGUID creates.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.NewGUID))
            ' Assignment.GUIDRelationship only attaches relationship metadata to the field. The
            ' enforced foreign key is made separately in CreateForeignKeyConstraints, where
            ' deleting an assignment cascades to this table.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.AssignmentGUID.ToString, False, GetType(System.Guid), , , Assignment.GUIDRelationship, , , "Identifies the Assignment."))
            ' Unlike AssignmentGUID, this column passes True as the third argument and a
            ' relationship labelled "Assigned Building". It is also one of the four columns of the
            ' composite unique constraint that CrossJack's foreign key refers to.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.BuildingGUID.ToString, True, GetType(System.Guid), , , Building.GUIDRelationship(False, "Assigned Building"), , , "Provides information about location - Identifies Building.", False, , True)) 'f7035 preventDeletingReferencedDropDownRecord

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Alternate_Location.ToString, False, GetType(System.String), 250, , , , , "Provides an alternate location that can be used within a connectivity record to provide additional information about the location of the service."))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Floor.ToString, False, GetType(System.String), 25, , , , , "Provides information about location - Identifies Floor."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Room.ToString, False, GetType(System.String), 25, , , , , "Provides information about location - Identifies Room."))

            ' The value is stored as a Byte rather than as an enum type. Because of NoDefault, no
            ' default value is attached to the column, so each row's value has to be supplied when
            ' the row is written.
            Dim dedPlant_Fld = New Utilities.DBField(TableName, Fields.Dedicated_Plant.ToString, True, GetType(System.Byte),
                                                     p_fieldDefaultValue:=DbFieldDefault.NoDefault,
                                                     p_fieldDescription:="Declares cross connect as removable, permanent with port, or permanent.")
            ' Through EnumDropdownManagerClass, the dropdown choices for this byte column come
            ' from the members of the DTO DedicatedPlant enum, so adding or removing a member
            ' there changes what is offered.
            dedPlant_Fld.DropdownManager = New Utilities.DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CrossConnect.DedicatedPlant)
            m_DbFields.Add(dedPlant_Fld)

            ' A nullable reference to a PortDetail row. The foreign key sets this column to null
            ' when that port detail is deleted or its key changes, and CreateIndexes gives it the
            ' table's only non-unique index.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.DedicatedPortGUID.ToString, False, GetType(System.Guid),
                                                 p_fieldDefaultValue:=DbFieldDefault.Variable,
                                                 p_fieldDescription:="Tracks the port related to a set device.  Used for dedicated plant."))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Latitude.ToString, False, GetType(System.Double),
                                                 p_fieldDefaultValue:=DbFieldDefault.Variable,
                                                 p_fieldDescription:="The latitude."))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Longitude.ToString, False, GetType(System.Double),
                                                 p_fieldDefaultValue:=DbFieldDefault.Variable,
                                                 p_fieldDescription:="The longitude."))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Elevation.ToString, False, GetType(System.Double),
                                                 p_fieldDefaultValue:=DbFieldDefault.Variable,
                                                 p_fieldDescription:="The elevation."))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Connectivity_Misc_1.ToString, False, GetType(System.String),
                                                 p_maxLength:=250,
                                                 p_fieldDefaultValue:=DbFieldDefault.Variable,
                                                 p_fieldDescription:="Miscellaneous cross connect information."))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Connectivity_Misc_2.ToString, False, GetType(System.String),
                                                 p_maxLength:=250,
                                                 p_fieldDefaultValue:=DbFieldDefault.Variable,
                                                 p_fieldDescription:="Miscellaneous cross connect information."))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Connectivity_Misc_3.ToString, False, GetType(System.String),
                                                 p_maxLength:=250,
                                                 p_fieldDefaultValue:=DbFieldDefault.Variable,
                                                 p_fieldDescription:="Miscellaneous cross connect information."))

            ' Follows the same pattern as Dedicated_Plant: a Byte with True as the third argument
            ' and no default value.
            Dim inc_911_Fld = New Utilities.DBField(TableName,
                                      Fields.Include_In_911.ToString,
                                      True,
                                      GetType(System.Byte),
                                      p_fieldDefaultValue:=DbFieldDefault.NoDefault,
                                      p_fieldDescription:="Allows user to define which connection information to use in case multiple cross connects are conneted to number.")
            ' The choices offered for this column come from the IncludeIn911Options enum, one byte
            ' value per enum member.
            inc_911_Fld.DropdownManager = New Utilities.DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CrossConnect.IncludeIn911Options)
            m_DbFields.Add(inc_911_Fld)

            ' Columns the client's set management (FrmConfSetDetailsNew connectivity) names; nullable, session-8 ruling; the Connectivity view selects them.
            m_DbFields.Add(New DBField(TableName, Fields.FacilityID.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Facility ID of the cross connect (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.Co.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Co of the cross connect (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.Rack.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Rack of the cross connect (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.PortDirectoryNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Port Directory Number of the cross connect (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.DesignGuid.ToString, False, GetType(Guid), p_fieldDescription:="The Design Guid of the cross connect (named by the client's set management)."))
            ' Columns the client's FacilitiesConnectivityControl names; nullable, session-8 ruling; the Connectivity view selects them.
            m_DbFields.Add(New DBField(TableName, Fields.TerminalLinkGUID.ToString, False, GetType(Guid), p_fieldDescription:="The cross terminal this connectivity links to (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.AppearanceBayNumber.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The bay number of the appearance (a new connectivity starts at 1) (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.PerformBy.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="Who performs the connectivity work (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.Plan.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The plan of the connectivity (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.Working.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The working state of the connectivity (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.TerminalName.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The terminal name shown on the connectivity header (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.ParentConnectivityGuid.ToString, False, GetType(Guid), p_fieldDescription:="The connectivity this one was split off from (named by the client's connectivity control)."))
            ' Side and Quantity are nullable numbers, a Byte and an Integer. The starting values 2
            ' and 1 mentioned in their descriptions are not given to the columns here, since
            ' neither passes p_fieldDefaultValue.
            m_DbFields.Add(New DBField(TableName, Fields.Side.ToString, False, GetType(Byte), p_fieldDescription:="The side of the connectivity (named by the client's building terminal details, which starts new rows at 2)."))
            m_DbFields.Add(New DBField(TableName, Fields.Quantity.ToString, False, GetType(Integer), p_fieldDescription:="The quantity of the connectivity (named by the client's building terminal details, which starts new rows at 1)."))
            Return m_DbFields
        End Function


        ''' <summary>
        ''' Builds the collection on the first read and returns that same instance afterwards. Each
        ''' new CrossConnect, including the throwaway instances made by the Shared helpers, builds
        ''' its own collection.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Deleting an assignment deletes its cross connects, while Building uses Rule.None for
        ''' both delete and update. A deleted or re-keyed port detail leaves DedicatedPortGUID null
        ''' rather than removing the cross connect.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' With Rule.None as the update rule, a changed assignment GUID is not copied into this
            ' table's AssignmentGUID.
            Unique.CAIRS.Common.Schema.Assignment.RelateToAssignmentGUID(dsNew, TableName, Fn(Fields.AssignmentGUID, False), Rule.Cascade, Rule.None)
            Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID, False), Rule.None, Rule.None)

            PortDetail.RelateToPortDetailGuid(dsNew, TableName, Fn(Fields.DedicatedPortGUID), Rule.SetNull, Rule.SetNull)

        End Sub

        ''' <summary>
        ''' Only DedicatedPortGUID is indexed here. The table is fetched with
        ''' dsNew.Tables(TableName), so it must already be in dsNew.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DedicatedPortGUID, False))

        End Sub

        ''' <summary>
        ''' GUID alone is unique, so the wider four-column constraint can never be broken on its
        ''' own. It exists to give GUID, BuildingGUID, Floor and Room a unique key on the parent
        ''' side of the composite foreign key built by RelateToCrossConnectGUIDFloorAndRoom.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False), Fn(Fields.BuildingGUID, False), Fn(Fields.Floor, False), Fn(Fields.Room, False)) '105235

            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.AssignmentGUID, False)}, False, Nothing)

        End Sub

        ''' <summary>
        ''' As the default property, crossConnect(Fields.Floor) returns that column's DBField. The
        ''' lookup works only because GetFields adds each column under Fields.X.ToString, so enum
        ''' members that GetFields never adds, such as SourceBuildingGuid, have no entry in
        ''' DBFields.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored column name (PermName), not the enum name. With IncludeTableInName
        ''' set to True, Fields.Room gives "&lt;TableName&gt;.&lt;PermName of Room&gt;"; the foreign
        ''' key and index calls use the unqualified form.
        ''' </summary>
        ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim ret = Me.DBFieldItem(WhichField).PermName

                If IncludeTableInName Then ret = Me.TableName & "." & ret

                Return ret

            End Get
        End Property

        ''' <summary>
        ''' Joins the three parts without adding spaces or quotes, so Operator and Value must bring
        ''' their own. For example, SQLJoin(Fields.Floor, " = ", "'2'") gives the qualified Floor
        ''' name followed by " = '2'".
        ''' </summary>
        Function SQLJoin(WhichField As Fields,
                     ByVal [Operator] As String,
                     ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
#End Region


#Region "Foreign Key Relationships"

        ''' <summary>
        ''' Builds a single-column foreign key from p_FieldToRelate in p_TableToRelate to this
        ''' table's GUID. The empty argument between DeleteRule and UpdateRule leaves that
        ''' CreateForeignKey parameter at its default value.
        ''' </summary>
        Friend Shared Sub RelateToCrossConnectGUID(ByVal p_dsNew As DataSet,
                                        ByVal p_TableToRelate As String,
                                        ByVal p_FieldToRelate As String,
                                        ByVal DeleteRule As Rule,
                                        ByVal UpdateRule As Rule
                                        )
            ' Needed only because TableName and Fn are instance members and this method is Shared.
            Dim DBWithFields As New Unique.CAIRS.Common.Schema.CrossConnect

            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew,
                                                     p_TableToRelate,
                                                     DBWithFields.TableName,
                                                     p_FieldToRelate,
                                                     DBWithFields.Fn(CrossConnect.Fields.GUID, False),
                                                     DeleteRule,
                                                      ,
                                                     UpdateRule)
        End Sub

        ''' <summary>
        ''' Relationship metadata for columns that point at a cross connect: it is keyed on GUID,
        ''' with Floor as the single extra field. CrossTerminal's CrossConnectGUID column uses it.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tbl As New CrossConnect
            Return New DBField.SchemaRelationship(tbl,
                                                  Fields.GUID.ToString,
                                                  New String() {Fields.Floor.ToString}) '105235
        End Function

        ''' <summary>
        ''' The child columns must come in the order cross connect GUID, building, floor, room, to
        ''' match the parent array below position by position. CrossJack calls this with Cascade for
        ''' both rules, so a change to a cross connect's building, floor or room is copied into its
        ''' jack rows.
        ''' </summary>
        Friend Shared Sub RelateToCrossConnectGUIDFloorAndRoom(ByVal p_dsNew As DataSet,
                            ByVal p_TableToRelate As String,
                            ByVal p_CrossGUIDFieldToRelate As String,
                            ByVal p_BuildingGUIDFieldToRelate As String,
                            ByVal p_FloorFieldToRelate As String,
                            ByVal p_RoomFieldToRelate As String,
                            ByVal DeleteRule As Rule,
                            ByVal UpdateRule As Rule)

            Dim tbl As New CrossConnect

            Unique.Utilities.ADOMod.CreateForeignKeyMultipleKeys(p_dsNew,
                                                     p_TableToRelate,
                                                     tbl.TableName,
                                                     New String() {p_CrossGUIDFieldToRelate,
                                                                   p_BuildingGUIDFieldToRelate,
                                                                   p_FloorFieldToRelate,
                                                                   p_RoomFieldToRelate
                                                                   },
                                                     New String() {tbl.Fn(CrossConnect.Fields.GUID, False),
                                                                   tbl.Fn(CrossConnect.Fields.BuildingGUID, False),
                                                                   tbl.Fn(CrossConnect.Fields.Floor, False),
                                                                   tbl.Fn(CrossConnect.Fields.Room, False)},
                                                     DeleteRule,
                                                      ,
                                                     UpdateRule)
        End Sub
#End Region


#Region "Description (None)"

        ''' <summary>
        ''' Both properties are constants: VisibleToUser is always True, and Description is the same
        ''' fixed sentence on every instance.
        ''' </summary>
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ReadOnly Property Description As String
            Get
                Return "Identifies the Assignment and Terminal Near Assignment. Provides information about Location - Floor and Room."
            End Get
        End Property

#End Region

#Region "Primary Record Lookup (Returns the Assignment Number)"

        ' Required to track which assignment
        ' this table references
        ReadOnly Property FnExternalPrimaryRecordField As String Implements IClsPrimaryRecordInExternalTable.FnExternalPrimaryRecordField
            Get
                ' Returns the enum name of Item_Number_or_Name as it stands, whereas FnGUIDField
                ' below resolves its column through AssignmentList.Fn.
                Return View.AssignmentList.Fields.Item_Number_or_Name.ToString
            End Get
        End Property

        ' Returns GUIDS & DetailReportFields for Primary Record Lookups.  Provides a list of GUIDS along
        ' with the Primary Record Fields to the user so that the record can be located
        ReadOnly Property PrimaryRecordFieldLookupQuery As QueryConstructor Implements IClsPrimaryRecordInExternalTable.PrimaryRecordFieldLookupQuery
            Get
                ' Each read of this property builds a new query that selects GUID and
                ' Item_Number_or_Name from the view named by AssignmentList.ViewName.
                Dim Assign As New View.AssignmentList
                Dim Tbl As New QueryConstructor.TableWrapper(Assign.ViewName, Nothing)

                Dim FldList As New System.Collections.Generic.List(Of QueryConstructor.FieldWrapper)

                ' Returns the Assignment GUID and the Assignment Number (Table.Number)
                ' for later lookup in the sub-query (Related query)
                FldList.Add(New QueryConstructor.FieldWrapper(Assign.Fn(Unique.CAIRS.Common.Schema.View.AssignmentList.Fields.GUID), Nothing, Tbl))
                FldList.Add(New QueryConstructor.FieldWrapper(Assign.Fn(Unique.CAIRS.Common.Schema.View.AssignmentList.Fields.Item_Number_or_Name), Nothing, Tbl))


                ' Only the field list and the table are supplied; the remaining six constructor
                ' arguments are Nothing.
                Dim Qry As New QueryConstructor(FldList,
                                                 Tbl,
                                                 Nothing,
                                                 Nothing,
                                                 Nothing,
                                                 Nothing,
                                                 Nothing,
                                                 Nothing)
                Return Qry
            End Get
        End Property
        ''' <summary>
        ''' Gives the GUID column as AssignmentList names it. Paired with FnInternalGUIDField, this
        ''' lets a cross connect row find its assignment wherever its AssignmentGUID equals that
        ''' GUID.
        ''' </summary>
        ReadOnly Property FnGUIDField As String Implements IClsPrimaryRecordInExternalTable.FnGUIDField
            Get
                Dim Assign As New View.AssignmentList
                Return Assign.Fn(Unique.CAIRS.Common.Schema.View.AssignmentList.Fields.GUID)
            End Get
        End Property
        ReadOnly Property GUIDTableName As String Implements IClsPrimaryRecordInExternalTable_ComplexDefinition.GUIDTableName
            Get
                ' NameOf yields the literal "AssignmentList", the type's name, rather than the
                ' value the lookup query reads from ViewName.
                Return NameOf(View.AssignmentList)
            End Get
        End Property
        ReadOnly Property FnInternalGUIDField As String Implements IClsPrimaryRecordInExternalTable_ComplexDefinition.FnInternalGUIDField
            Get
                Return Fn(Fields.AssignmentGUID)
            End Get
        End Property


#End Region

        ''' <summary>
        ''' Members double as column names through ToString, so renaming a member renames the column
        ''' GetFields defines. Only members added by GetFields have a DBField, and DedicatedPlant
        ''' and PortGUID appear as former names in GetChanges.
        ''' </summary>
        Public Enum Fields
            Dedicated_Plant
            DedicatedPortGUID
            GUID
            AssignmentGUID
            BuildingGUID
            Alternate_Location
            Floor
            Room
            Latitude
            Longitude
            Elevation
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
            Include_In_911
            SourceBuildingGuid
            DestinationBuildingGuid
            A_EndLatitude
            A_EndLongitude
            DA_Zxk2Abn2
            FL_Zxkw1Abn7
            Rm_ZPkt1Abn2
            AssignmentStatus
            Neutral
            DedicatedPlant
            PortGUID
            BlockCableCo
            CrossConnectIdentifier
            CrossConnectGUID
            FromCkt
            SetMainGUID
            SetDevice
            SetBldgGUIDS
            Building
            AvayaFloor
            AvayaRoom
            Assignment
            IsDedicated
            MasterPtr
            ' Columns the client's set management (FrmConfSetDetailsNew connectivity) names; nullable, session-8 ruling; the Connectivity view selects them.
            FacilityID
            Co
            Rack
            PortDirectoryNumber
            DesignGuid
            ' Columns the client's FacilitiesConnectivityControl names; nullable, session-8 ruling.
            TerminalLinkGUID
            AppearanceBayNumber
            PerformBy
            Plan
            Working
            TerminalName
            ParentConnectivityGuid
            Side
            Quantity
        End Enum
    End Class
End Namespace
