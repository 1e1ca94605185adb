' Defines the schema of the Building table and its BuildingType lookup table as DBField
' collections that the framework reads through IClsDataDefinition and applies to a DataSet through
' IClsDatabaseSchema. Each class builds its field list lazily on the first DBFields read. Fn,
' DBFieldItem and SQLJoin all resolve column names through that list by the Fields enum member's
' name. The three Create methods each take a DataSet that must already contain the table named by
' TableName, and Building's foreign keys point at BuildingType, Site and Switch. Building also
' lists column name changes for its custom fields through IClsChangedSchema.
#Region "Option Statements"
Option Explicit On
Option Strict On
#End Region

#Region "Imports Statements"
Imports System.IO
Imports System.ComponentModel
Imports Unique.Cairs.ApiBase
Imports Unique.Cairs.ApiBase.Core
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ClsErrors
Imports Unique.Utilities.ClsStrings
#End Region

Namespace Schema
#Region "Building"
    ''' <summary>
    ''' Implements IClsChangedSchema on top of the two schema interfaces, which BuildingType does
    ''' not; an instance holds only the cached field collection, so the shared helpers below create
    ''' short-lived instances just to read table and column names.
    ''' </summary>
    Public Class Building
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
        '#############################################################################################################################
        'Summary:  Building Defintion Class
        '#############################################################################################################################

        Public Sub New()

        End Sub


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            '#############################################################################################################################
            'Sub:  GetMetaProperties
            '
            'Description:  This function is used to provide dynamic properties that are available at run time
            Dim clsMetaProperties = New MetaSchemaProperties

            ' Registers this table's own name as an action class; BuildingType registers this same
            ' name rather than its own.
            clsMetaProperties.ActionClass.Add(TblName)
            ' Adds one custom control relationship, built fresh on each call to GetMetaProperties.
            clsMetaProperties.CustomControlList.Add(CreateBuildingPathInfoControl())
            Return clsMetaProperties
        End Function

        ''' <summary>
        ''' Returns a new CustomControlRelationship with only ControlKey set.
        ''' </summary>
        Private Function CreateBuildingPathInfoControl() As CustomControlRelationship
            Dim frmCRBuildingConn = New CustomControlRelationship()
            frmCRBuildingConn.ControlKey = "Building Connection Info"
            ' This assignment replaces the value set on the line above, so the returned
            ' relationship carries the key "Terminal Connection Control".
            frmCRBuildingConn.ControlKey = "Terminal Connection Control"
            Return frmCRBuildingConn
        End Function
        ''' <summary>
        ''' Builds a new list on each call with five entries, one per custom column; each pairs the
        ''' name User_Miscellaneous_N with the matching Building_Misc_N enum name, which is also the
        ''' column name GetFields registers, plus one fixed timestamp shared by all five.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As List(Of Utility.ChangeSchemaItem) = New List(Of Utility.ChangeSchemaItem)

            ' The second argument comes from the enum's ToString, so renaming Building_Misc_1 in
            ' Fields changes this entry as well as the column built in GetFields.
            changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_1", Fields.Building_Misc_1.ToString, New DateTime(2011, 2, 24)))
            changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_2", Fields.Building_Misc_2.ToString, New DateTime(2011, 2, 24)))
            changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_3", Fields.Building_Misc_3.ToString, New DateTime(2011, 2, 24)))
            changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_4", Fields.Building_Misc_4.ToString, New DateTime(2011, 2, 24)))
            changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_5", Fields.Building_Misc_5.ToString, New DateTime(2011, 2, 24)))

            Return changes
        End Function


#Region "Table / Database Info"
        ''' <summary>
        ''' Declared Const so the shared helpers and BuildingType can read the table name without an
        ''' instance; TableName returns it for the interface.
        ''' </summary>
        Public Const TblName As String = "Building"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the full column list in a fixed order, stores it in m_DbFields and returns it;
        ''' only the DBFields getter calls it, on first use. Each column name is the Fields member's
        ''' ToString, and the third argument is True only for GUID, SiteGUID, Building_Name and
        ''' BuildingTypeGUID.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID is the only column given DbFieldDefault.NewGuid; like the other Guid and Double
            ' columns it passes no length argument.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
            ' SiteGUID carries a relationship to Site; CreateForeignKeyConstraints adds the
            ' matching foreign key and CreateTableConstraints pairs this column with
            ' Building_Name.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, _
                                       True, GetType(Guid), , , _
                                       Site.GUIDRelationship(Nothing, False), , , _
                                       "Identifies the Site." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Building_Name.ToString, _
                                       True, GetType(String), 50, , , , , _
                                       "Provides the Building Name." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Directory_Building_Name.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "" _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "Provides Information about  the Building Description." _
                                       ))

            'bld type SPECIAL INSERT
            Dim BuildingTypeInsertInfo As New DBField.DropDownInsertInfo _
            ("BuildingType.INSERT", "GUID", BuildingType.Fields.Building_Type.ToString, "BuildingType")

            ' BuildingTypeGUID carries both the BuildingType relationship and the insert details
            ' built just above, passed as the last positional argument.
            m_DbFields.Add(New DBField(TableName, Fields.BuildingTypeGUID.ToString, _
                                       True, GetType(Guid), , , _
                                       BuildingType.GUIDRelationship(Nothing), , , _
                                       "Identifies the Building Type.", , , , , BuildingTypeInsertInfo))


            ' The address block is made of string columns with the third argument False; the
            ' numeric argument runs from 10 for ZIP up to 100 for the address lines and Country.
            m_DbFields.Add(New DBField(TableName, Fields.Address_Line_1.ToString, _
                                         False, GetType(String), 100, , , , , _
                                         "The first line of the address." _
                                         ))
            m_DbFields.Add(New DBField(TableName, Fields.Address_Line_2.ToString, _
                                         False, GetType(String), 100, , , , , _
                                         "The second line of the address." _
                                         ))
            m_DbFields.Add(New DBField(TableName, Fields.Address_Line_3.ToString, _
                                         False, GetType(String), 100, , , , , _
                                         "The third line of the address." _
                                         ))
            m_DbFields.Add(New DBField(TableName, Fields.Address_Line_4.ToString, _
                                        False, GetType(String), 100, , , , , _
                                        "The fourth line of the address." _
                                        ))
            m_DbFields.Add(New DBField(TableName, Fields.House_Number.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "The numerical portion of the address." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Prefix_Directional.ToString, _
                                       False, GetType(String), 25, , , , , _
                                       "Directional information as part of street name (E,N,W,S)." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Street_Name.ToString, _
                                       False, GetType(String), 75, , , , , _
                                       "Actual street name." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Street_Suffix.ToString, _
                                       False, GetType(String), 30, , , , , _
                                       "Type, St,Ave,Blvd,Ct,Ln,etc." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Post_Directional.ToString, _
                                       False, GetType(String), 25, , , , , _
                                       "Directional information as part of street name." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.City.ToString, _
                                       False, GetType(String), 60, , , , , _
                                       "The name of the city." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.State.ToString, _
                                        False, GetType(String), 40, , , , , _
                                        "The name of the state." _
                                        ))
            m_DbFields.Add(New DBField(TableName, Fields.County.ToString, _
                                        False, GetType(String), 60, , , , , _
                                        "The name of the county." _
                                        ))
            m_DbFields.Add(New DBField(TableName, Fields.Country.ToString, _
                                        False, GetType(String), 100, , , , , _
                                        "The name of the country." _
                                        ))
            m_DbFields.Add(New DBField(TableName, Fields.ZIP.ToString, _
                                        False, GetType(String), 10, , , , , _
                                        "The zip code." _
                                        ))

            ' Area_or_Zone takes the largest numeric argument of any column here, 255.
            m_DbFields.Add(New DBField(TableName, Fields.Area_or_Zone.ToString, _
                                        False, GetType(String), 255, , , , , _
                                        "The area or zone that the building is located in, if the site is divided into areas or zones." _
                                        ))
            ' Latitude, Longitude and Elevation are Double columns with no length argument.
            m_DbFields.Add(New DBField(TableName, Fields.Latitude.ToString, _
                                        False, GetType(Double), , , , , , _
                                        "The latitude." _
                                        ))
            m_DbFields.Add(New DBField(TableName, Fields.Longitude.ToString, _
                                        False, GetType(Double), , , , , , _
                                        "The longitude." _
                                        ))
            m_DbFields.Add(New DBField(TableName, Fields.Elevation.ToString, _
                                        False, GetType(Double), , , , , , _
                                        "The elevation." _
                                        ))

            '*** switch
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, _
                                       False, GetType(Guid), , , _
                                       Switch.GUIDRelationship(Nothing), , , _
                                       "Identifies the Switch that this building is associated with." _
                                       ))
            ' The five custom columns share one shape; GetChanges lists these same five names, so
            ' adding or renaming one here also affects that list.
            m_DbFields.Add(New DBField(TableName, Fields.Building_Misc_1.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "Allows the User to enter custom information." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Building_Misc_2.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "Allows the User to enter custom information." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Building_Misc_3.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "Allows the User to enter custom information." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Building_Misc_4.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "Allows the User to enter custom information." _
                                       ))
            m_DbFields.Add(New DBField(TableName, Fields.Building_Misc_5.ToString, _
                                       False, GetType(String), 50, , , , , _
                                       "Allows the User to enter custom information." _
                                       ))

            ' Returns the same instance already stored in m_DbFields.
            Return m_DbFields
        End Function


        ''' <summary>
        ''' Cache for the field list; Nothing until DBFields is first read, then reused for the life
        ''' of the instance.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The first read of DBFields, Fn, DBFieldItem or SQLJoin on a new instance runs GetFields;
        ''' later reads return the cached collection without rebuilding it.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Adds foreign keys from SiteGUID, BuildingTypeGUID and SwitchGUID to their parent tables,
        ''' so dsNew must already hold Building and those parent tables; Rule.None leaves Building
        ''' rows untouched when a parent row is deleted or updated.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID, False), Rule.None, Rule.None)
            ' No rules are passed here because RelateToBuildingTypeGUID fixes both to Rule.None.
            BuildingType.RelateToBuildingTypeGUID(dsNew, TableName, Fn(Fields.BuildingTypeGUID, False))
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID, False), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Creates non-unique indexes on the two foreign key columns and on Building_Name; the name
        ''' index is separate from the composite unique constraint that also includes Building_Name.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                        New String() {Fn(Fields.SwitchGUID, False)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                        New String() {Fn(Fields.BuildingTypeGUID, False)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
                                        New String() {Fn(Fields.Building_Name, False)})
        End Sub

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' Building names must be unique within a site, not across sites: two rows named Main
            ' with different SiteGUID values pass, while two with the same SiteGUID fail.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                          New String() {Fn(Fields.SiteGUID, False), Fn(Fields.Building_Name, False)})

            ' GUID is made unique by a constraint here; GetFields declares it only as a column
            ' with a NewGuid default.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                          New String() {Fn(Fields.GUID, False)})
        End Sub
#End Region

#Region "Client Table Info"
        ''' <summary>
        ''' Member names double as column names: GetFields and DBFieldItem both use ToString, so
        ''' each member read through Fn needs a DBField added in GetFields under the same name.
        ''' </summary>
        Public Enum Fields
            GUID

            ''' <summary>
            ''' Relationship to the Site Table.
            ''' </summary>
            SiteGUID
            ''' <summary>
            '''Provides the Building Name. 
            ''' </summary> 
            Building_Name

            Directory_Building_Name

            Description

            'foreign key
            BuildingTypeGUID

            '***ADDRESS***
            Address_Line_1
            Address_Line_2
            Address_Line_3
            Address_Line_4
            House_Number
            Prefix_Directional
            Street_Name
            Street_Suffix
            Post_Directional
            City
            State
            County
            Country
            ZIP
            '***ADDRESS***

            Area_or_Zone
            Latitude
            Longitude
            Elevation

            'Switch GUID
            SwitchGUID

            'custom user misc fields
            Building_Misc_1
            Building_Misc_2
            Building_Misc_3
            Building_Misc_4
            Building_Misc_5
        End Enum

        ''' <summary>
        ''' Holds only None, so FnExtra can only produce None or None followed by a number.
        ''' </summary>
        Public Enum ExtraFields
            None
        End Enum

        ''' <summary>
        ''' Default property, so indexing an instance with a Fields value returns that column's
        ''' DBField; the lookup is by member name and triggers the lazy build.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the DBField's PermName rather than the enum name, optionally prefixed with the
        ''' table name for use in SQL text.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                    Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFieldName As String

                strFieldName = Me.DBFieldItem(WhichField).PermName
                ' Example: Fn(Fields.City, True) gives "Building." followed by City's PermName;
                ' with the default False only the PermName comes back.
                If IncludeTableInName Then strFieldName = TableName & "." & strFieldName

                Return strFieldName
            End Get
        End Property

        ''' <summary>
        ''' Builds a name from the ExtraFields member and a Byte element number between 0 and 255,
        ''' without touching the field list.
        ''' </summary>
        Public ReadOnly Property FnExtra(ByVal whichExtraField As ExtraFields, ByVal elementNumber As Byte) As String
            Get

                ' Zero means no suffix: (None, 0) gives "None" while (None, 3) gives "None3".
                If (elementNumber = 0) Then
                    Return whichExtraField.ToString
                Else
                    Return whichExtraField.ToString & elementNumber
                End If

            End Get
        End Property

        ''' <summary>
        ''' Joins the three parts with no spaces and no quoting, so the caller supplies quotes for
        ''' text values: (Building_Name, "=", "'Main'") gives "Building." plus the PermName plus
        ''' "='Main'".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, _
                                    ByVal [Operator] As String, _
                                    ByVal Value As String) As String
            '#############################################################################################################################
            'Function:  SQLJoin
            'Return Value:  String:  Building.ID=67			,	
            'Inputs:   WhichField as Enum:   Field Name
            '			Operator as String:  "="
            '			Value  as String:  The value to compare to.
            '
            'Description: Returns a formated string for the WHERE clause of a SQL Statement
            '
            '#############################################################################################################################
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
#End Region

#Region "Relationship To Other Tables"

        'BUILDING GUID RELATIONSHIP
        Friend Shared Sub RelateToBuildingGUID(ByVal p_dsNew As DataSet, _
                                                            ByVal p_TableToRelate As String, _
                                                            ByVal p_FieldToRelate As String, _
                                                            ByVal DeleteRule As Rule, _
                                                            ByVal UpdateRule As Rule)
            ' A short-lived instance supplies the table name and GUID column name; the foreign key
            ' runs from p_FieldToRelate in p_TableToRelate to Building's GUID with the caller's
            ' delete and update rules.
            Dim clsT = New Building
            ADOMod.CreateForeignKey(p_dsNew, _
                                p_TableToRelate, clsT.TableName, p_FieldToRelate, _
                                clsT.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Gives other tables a relationship to Building for their dropdowns; where it comes from
        ''' depends on MetaVariable.GenerateMode.
        ''' </summary>
        Friend Shared Function GUIDRelationship( _
                                    Optional ByVal limitDropdownResults As Boolean = True, _
                                    Optional ByVal customTranslatedFieldName As String = Nothing) _
                                    As DBField.SchemaRelationship
            If MetaVariable.GenerateMode Then
                Dim clsNew = New Building
                ' In generate mode the relationship targets Building itself, keyed on GUID and
                ' showing Building_Name.
                Dim clsSR = New DBField.SchemaRelationship(clsNew, Fields.GUID.ToString, limitDropdownResults, Fields.Building_Name.ToString)
                ' The caption is applied only when the argument holds text; with Nothing the
                ' relationship keeps its own value.
                If customTranslatedFieldName <> Nothing Then clsSR.CustomTranslatedFieldName = customTranslatedFieldName
                Return clsSR
            Else
                ' Outside generate mode the relationship comes from BuildingSiteView, and only
                ' LimitDropdownResults and the optional caption are overridden on it.
                Dim sr = View.BuildingSiteView.GUIDRelationship()
                sr.LimitDropdownResults = limitDropdownResults
                If customTranslatedFieldName <> Nothing Then sr.CustomTranslatedFieldName = customTranslatedFieldName
                Return sr
            End If
        End Function
#End Region

#Region "Schema Info"
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' Always True, so Building is never hidden by this flag.
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                ' Fixed text returned on every call.
                Return "Identifies the Building, Building Type, and the Site.  Provides the Building name and the Directory Building name.  In addition it allows the user to add custom information. (if not the same)"
            End Get
        End Property
#End Region
    End Class
#End Region

#Region "Building Type"
    ''' <summary>
    ''' Lookup table that Building.BuildingTypeGUID points to; unlike Building it does not implement
    ''' IClsChangedSchema, and none of its fields relates to another table.
    ''' </summary>
    Public Class BuildingType
        Implements IClsDatabaseSchema, IClsDataDefinition
        '#############################################################################################################################
        'Summary:  BuildingType definition Class
        '#############################################################################################################################

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            '#############################################################################################################################
            'Sub:  GetMetaProperties
            '
            'Description:  This function is used to provide dynamic properties that are available at run time
            Dim clsMetaProperties = New MetaSchemaProperties

            ' Registers Building's table name, not this table's own, as its action class.
            clsMetaProperties.ActionClass.Add(Building.TblName)
            Return clsMetaProperties

        End Function

#Region "Table / Database Info"
        ''' <summary>
        ''' Declared Const so Building and the shared helpers can read the name without an instance.
        ''' </summary>
        Public Const TblName As String = "BuildingType"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds three columns in a fixed order, stores them in m_DbFields and returns them; only
        ''' the DBFields getter calls it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID gets DbFieldDefault.NewGuid and no length argument, matching Building's GUID
            ' column.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.Building_Type.ToString, _
                                       True, GetType(String), 50, , , , , _
                                       "Provides Building Type for the Building selected." _
                                       ))

            ' Hidden_In_Portal is a Boolean column with True as its third argument and
            ' DbFieldDefault.False as its default.
            m_DbFields.Add(New DBField(TableName, Fields.Hidden_In_Portal.ToString, _
                                       True, GetType(Boolean), , DbFieldDefault.False, , , , _
                                       "Hide building in Subscriber Portal if TRUE"))


            Return m_DbFields
        End Function

        ''' <summary>
        ''' Cache for the field list; Nothing until DBFields is first read.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Builds the list on first read and returns the cached collection afterwards.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Left empty: none of this table's fields carries a relationship, so there is no foreign
        ''' key to add.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        ''' <summary>
        ''' Creates no indexes for this table.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Unlike Building's composite name rule, Building_Type must be unique across the whole
        ''' table, so two types with the same name cannot both exist.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'change primary key to constraint
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                    New String() {Fn(Fields.Building_Type)})

            ' GUID is unique on its own as well; Building's foreign key on BuildingTypeGUID
            ' targets this column.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                            New String() {Fn(Fields.GUID)})
        End Sub
#End Region

#Region "Client Table Info"
        ''' <summary>
        ''' Member names are also the column names GetFields registers and DBFieldItem looks up.
        ''' </summary>
        Public Enum Fields
            GUID
            ''' <summary>
            ''' Provides Building Type for the Building selected.
            ''' </summary>
            Building_Type

            Hidden_In_Portal
        End Enum

        ''' <summary>
        ''' Holds only None, as in Building.
        ''' </summary>
        Public Enum ExtraFields
            None
        End Enum

        ''' <summary>
        ''' Default property that looks up the DBField by the member's name, triggering the lazy
        ''' build.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Same as Building.Fn, but the optional prefix is "BuildingType.".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                    Optional ByVal IncludeTableInName As Boolean = False) As String

            Get
                Dim strFieldName As String

                strFieldName = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then strFieldName = TableName & "." & strFieldName

                Return strFieldName
            End Get
        End Property

        ''' <summary>
        ''' Zero gives the bare member name, any other value appends the number, so (None, 2) gives
        ''' "None2".
        ''' </summary>
        Public ReadOnly Property FnExtra(ByVal whichExtraField As ExtraFields, ByVal elementNumber As Byte) As String

            Get

                If (elementNumber = 0) Then
                    Return whichExtraField.ToString
                Else
                    Return whichExtraField.ToString & elementNumber
                End If

            End Get
        End Property

        ''' <summary>
        ''' Joins the parts with no spaces or quoting: (Building_Type, "=", "'Office'") gives
        ''' "BuildingType." plus the PermName plus "='Office'".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, _
                                ByVal [Operator] As String, _
                                ByVal Value As String) As String
            '#############################################################################################################################
            'Function:  SQLJoin
            'Return Value:  String:  BuildingType.ID=67			,	
            'Inputs:   WhichField as Enum:   Field Name
            '			Operator as String:  "="
            '			Value  as String:  The value to compare to.
            '
            'Description: Returns a formated string for the WHERE clause of a SQL Statement
            '
            '#############################################################################################################################

            Return Fn(WhichField, True) & [Operator] & Value
        End Function
#End Region

#Region "Relationship To Other Tables"

        ''' <summary>
        ''' Fixes both rules to Rule.None, so callers cannot choose them and related rows are left
        ''' as they are when a type is deleted or updated.
        ''' </summary>
        Friend Shared Sub RelateToBuildingTypeGUID(ByVal p_dsNew As DataSet, _
                                                   ByVal p_TableToRelate As String, _
                                                   ByVal p_FieldToRelate As String)

            ' A short-lived instance supplies the table name and GUID column name.
            Dim clsT = New BuildingType
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsT.TableName, p_FieldToRelate, clsT.Fn(Fields.GUID, False), Rule.None, "", Rule.None)
        End Sub

        ''' <summary>
        ''' Unlike Building.GUIDRelationship it ignores generate mode and always targets
        ''' BuildingType, keyed on GUID and showing Building_Type.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing) As DBField.SchemaRelationship
            Dim clsNew = New BuildingType
            Dim clsSR = New DBField.SchemaRelationship(clsNew, Fields.GUID.ToString, Fields.Building_Type.ToString)
            ' Assigned even when customCaption is Nothing, so the default call passes Nothing
            ' through to the relationship.
            clsSR.CustomTranslatedFieldName = customCaption
            Return clsSR
        End Function
#End Region

#Region "Schema Info"
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' Always True, so BuildingType is never hidden by this flag.
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                ' Fixed text returned on every call.
                Return "Provides Building Types for catgorizing the buildings.  Also provides Building Name (plus Directory Name), Description and allows additional spaces for adding custom information."
            End Get
        End Property
#End Region

    End Class

#End Region


End Namespace
