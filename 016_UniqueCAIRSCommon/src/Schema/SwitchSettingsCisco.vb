' Defines the per-switch Cisco settings table: a GUID key, a link to one switch and Boolean flags
' that choose which parts of a Cisco sync run. Columns come from the Fields enum through
' GetFields, are cached by DBFields, and are reached by name through Fn or the default indexer.
' The unique constraints allow at most one settings row per switch, and the foreign key to the
' switch is created with a cascading delete rule.
Namespace Schema
Partial Public Class SwitchSettingsCisco

    'All tables that will be inherited from this table
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition
    Private m_DbFields As Utilities.DBFieldCollection

    ''' <summary>
    ''' Only tags the table with the SetManagement action class; unlike CiscoCtiRoutePoint, it sets
    ''' no switch sync properties.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim retVal As New Meta.DBSchema.MetaSchemaProperties
        retVal.ActionClass.Add("SetManagement")
        Return retVal
    End Function

    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection

        ' GUID defaults to a new Guid. Of the sync flags below, only
        ' Sync_Product_Specific_Configuration_Layout gets a default, which is off; the other three
        ' are given none.
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.NewGUID))

        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , , , , "Relates to the switch that this relates to."))

        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Sync_Only_Changes.ToString, True, GetType(Boolean), , , , , , "Sync by changes only in the Cisco, (version 10+ only, listChange api call)."))

        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Sync_Registration_Login_Information.ToString, True, GetType(Boolean), , , , , , "Registration Sync - Sync IP, MAC, set & line registration status."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Sync_Registration_Extension_Mobility.ToString, True, GetType(Boolean), , , , , , "Registration Sync - Sync Extension Mobility data."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Sync_Product_Specific_Configuration_Layout.ToString, True, GetType(Boolean), , Utilities.DbFieldDefault.off, , , , "Cisco Switch Sync - Sync Product Specific Configuration Layout data, (increases sync time)."))

        Return m_DbFields
    End Function

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        ' This second unique constraint limits the table to one settings row per switch.
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.SwitchGUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes Rule.Cascade for deletes and Rule.None for updates. Under System.Data rules,
        ' removing a switch row removes its settings row, while a changed switch key is not
        ' propagated.
        Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ' Syntax to access the field
    ' ***If *this* field is the only field in the primary key, 
    '     this function must be renamed "DBGUIDItem"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            ' Looks the column up by its enum name, which GetFields uses as each column's name.
            Return DBFields(WhichField.ToString)
        End Get
    End Property


    Public ReadOnly Property Description() As String
        Get
            Return "Cairs settings for Cisco switches"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Same naming as in CiscoCtiRoutePoint: Fn(Fields.SwitchGUID) gives "SwitchGUID", and passing
    ''' True for IncludeTableInName puts TableName and a dot in front.
    ''' </summary>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tmpFieldName As String = WhichField.ToString
            If IncludeTableInName Then
                tmpFieldName = TableName & "." & tmpFieldName
            End If
            Return tmpFieldName
        End Get
    End Property


    ''' <summary>
    ''' Builds the column list once per instance on first access, then returns the cached
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property


    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Members supply column names through ToString; their numeric values are not used in this
    ''' class.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchGUID
        Sync_Only_Changes
        Sync_Registration_Login_Information
        Sync_Registration_Extension_Mobility
        Sync_Product_Specific_Configuration_Layout
        CanAutoResetDisabledPorts
        UseEnablePasswordForV2
        ScanSerialDigAuthorizeStrings
    End Enum
End Class
End Namespace
