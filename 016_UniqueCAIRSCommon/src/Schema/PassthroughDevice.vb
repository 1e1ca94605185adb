' Describes the passthrough device table to the schema framework: its fields, its unique and
' foreign key constraints, and one column rename record. GetFields builds the DBField collection,
' and DBFields caches it in m_DbFields on first use. DBFieldItem and Fn look fields up by the
' Fields enum name in that collection, so the constraint methods and SQLJoin all rely on that
' lookup. The constraint methods expect a DataSet that already holds a table named TableName.
' Other schemas point at this table through GUIDRelationship, which supplies a lookup showing the
' device name, and through RelatePTDeviceMainGuid, which adds a foreign key to GUID.
Option Explicit On

Imports Unique.CoreBase.ClsClientGeneralInterface
Imports Unique.Utilities.DBField.DropDownInfo
Imports Unique.Utilities.DBField
Imports Unique.CoreBase.ClsCoreBase
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Utility
Imports Unique.Utilities.EasyProxy
Imports Unique.Utilities.ADOProxy
Imports Unique.Utilities.EasyDS
Imports System.Data.SqlTypes

Namespace Schema
    Partial Public Class PassthroughDevice : Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema

#Region "Meta Properties"
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on each call and tags the table with the "Switch"
        ''' action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim p As New MetaSchemaProperties
            p.ActionClass.Add("Switch")
            Return p
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return PassthroughDevice.TblName
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Passthrough devices are any device placed between a server and another server or client such as a data buffer or switch."
            End Get
        End Property
#End Region
#Region "Fields"
        ''' <summary>
        ''' Replaces m_DbFields and also returns it; DBFields calls this only while the cache is
        ''' still Nothing. Each field name is the ToString of a Fields member, so renaming an enum
        ''' member changes the key that DBFieldItem looks up.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Passthrough_Device_Name.ToString, True, GetType(String), 25, DbFieldDefault.[True], , , , "Name of the Passthrough Device."))
            ' The Site relationship lets this field show site names in place of raw GUIDs. The
            ' foreign key itself is added separately, in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString(), True, GetType(Guid), , DbFieldDefault.[True], Site.GUIDRelationship(Nothing, False), , , "Identifies the Site associated to the Device."))
            ' Device type is stored as a Byte, and its allowed values come from a drop-down built
            ' from the PTDeviceType enum.
            Dim lDeviceType As New DBField(TableName, Fields.Device_Type.ToString, False, GetType(Byte), , DbFieldDefault.[True], , , , "Are you anumal, mineral or vegetable.") : lDeviceType.DropdownManager = DropdownManagerForPTDeviceType()
            m_DbFields.Add(lDeviceType)
            m_DbFields.Add(New DBField(TableName, Fields.User_Name.ToString, True, GetType(String), 120, DbFieldDefault.[True], , , , "User for SSH access"))
            ' Password, Enable_Secret, RSAKey_Passphrase and Node_Password are all declared as
            ' SqlBinary rather than String.
            m_DbFields.Add(New DBField(TableName, Fields.Password.ToString, False, GetType(SqlBinary), , DbFieldDefault.[True], , , , "Password for the user specified"))
            m_DbFields.Add(New DBField(TableName, Fields.Enable_Secret.ToString, False, GetType(SqlBinary), , DbFieldDefault.[True], , , , "Enable Secret for Cisco IOS devices"))
            m_DbFields.Add(New DBField(TableName, Fields.IP_Address.ToString, True, GetType(String), 40, DbFieldDefault.[True], , , , "The IP Address of the device"))
            m_DbFields.Add(New DBField(TableName, Fields.Install_Date.ToString, False, GetType(Date), , DbFieldDefault.[True], , , , "Date of installation."))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 25, DbFieldDefault.[True], , , , "Description of the Passthrough Device."))
            m_DbFields.Add(New DBField(TableName, Fields.Settings.ToString, False, GetType(String), , DbFieldDefault.[True], , , , "Settings of the Passthrough Device."))
            m_DbFields.Add(New DBField(TableName, Fields.Commands.ToString, False, GetType(String), , DbFieldDefault.[True], , , , "Commands used by this device in the console."))
            m_DbFields.Add(New DBField(TableName, Fields.RSAKey_File_Path.ToString, False, GetType(String), , DbFieldDefault.[True], , , , "Path to the RSA Key file."))
            m_DbFields.Add(New DBField(TableName, Fields.RSAKey_Passphrase.ToString, False, GetType(SqlBinary), , DbFieldDefault.[True], , , , "Passphrase for the RSA Key."))
            ' Stored as a Byte, with its choices taken from the SSH authentication drop-down owned
            ' by SwitchConnection. Its description says that a blank value means
            ' keyboard-interactive authentication, then password authentication.
            Dim SSHAuthMeth As New DBField(TableName, Fields.SSH_Authentication_Method.ToString, False, GetType(Byte), , DbFieldDefault.[True], , , , "Determines Renci.SshNet authentication method.  Blank means KeyboardInteractiveAuthentication then Passwordauthentication.") : SSHAuthMeth.DropdownManager = SwitchConnection.DropdownManagerForSshAuthenticationMethod()
            m_DbFields.Add(SSHAuthMeth)

            m_DbFields.Add(New DBField(TableName, Fields.Node_User_Name.ToString, False, GetType(String), 120, DbFieldDefault.[True], , , , "Node User for SSH access"))
            m_DbFields.Add(New DBField(TableName, Fields.Node_Password.ToString, False, GetType(SqlBinary), , DbFieldDefault.[True], , , , "Node Password for the user specified"))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Shared, so callers can get the device type drop-down without building the field list.
        ''' </summary>
        Public Shared Function DropdownManagerForPTDeviceType() As DropdownManagerClass
            Return New DropdownManagerClass(GetType(DTO.Table.PassthroughDevice.PTDeviceType))
        End Function


        'Standard full relationship
        Friend Overloads Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing, Optional ByVal ignoreSiteLimit As Boolean = False) As DBField.SchemaRelationship
            ' The relationship is keyed on GUID and shows Passthrough_Device_Name as its display
            ' column. It uses a new PassthroughDevice instance, which builds its own field cache.
            Dim lrelationship As New DBField.SchemaRelationship(New PassthroughDevice, Fields.GUID.ToString, New String() {Fields.Passthrough_Device_Name.ToString})
            lrelationship.IgnoreSiteLimit = ignoreSiteLimit
            ' In Visual Basic, a Nothing string compares equal to String.Empty, so both the
            ' default and an empty caption leave the standard caption in place.
            If customCaption <> String.Empty Then
                lrelationship.CustomTranslatedFieldName = customCaption
            End If
            Return lrelationship
        End Function
#End Region

#Region "DBField Related properties"
        ''' <summary>
        ''' Holds the lazily built field collection; it stays Nothing until DBFields is first read.
        ''' </summary>
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

#Region "Create Constraints"
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Two separate single-column unique constraints, so GUID and device name are each
            ' unique by themselves. Because of this, two devices cannot share a name even when
            ' they belong to different sites.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Passthrough_Device_Name)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None for both delete and update, so deleting a site or changing its GUID is not
            ' cascaded to its devices.
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
        End Sub
        ''' <summary>
        ''' No extra indexes; lookups rely on the unique constraints above.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
#End Region  'Create constraints

        ''' <summary>
        ''' Default property, so an instance can be indexed directly with a Fields value to get its
        ''' DBField.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, not the enum text. When IncludeTableInName is True, it
        ''' prefixes the table name and a dot, giving TableName &amp; "." &amp; PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim lfn As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    lfn = TableName & "." & lfn
                End If
                Return lfn
            End Get
        End Property
        ''' <summary>
        ''' Joins the qualified column name, the operator and the value exactly as given, with no
        ''' spacing or quoting. Value must therefore already be valid SQL, such as another qualified
        ''' column name or a literal.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Creates a throwaway instance only to get the table name and the GUID column name for the
        ''' foreign key. Both rules default to Rule.None.
        ''' </summary>
        Friend Overloads Shared Sub RelatePTDeviceMainGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
            Dim lptd As New PassthroughDevice
            CreateForeignKey(p_dsNew, p_TableToRelate, lptd.TableName, p_FieldToRelate, lptd.Fn(PassthroughDevice.Fields.GUID), DeleteRule, , UpdateRule)
        End Sub
#End Region  'DBField Related properties

        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lchangeList As New List(Of ChangeSchemaItem)
            ' Pairs the name Device_Name with the current name of the Passthrough_Device_Name
            ' field, stamped with a fixed date, and hands this pair to the schema change
            ' interface.
            lchangeList.Add(New ChangeSchemaItem("Device_Name", Fn(Fields.Passthrough_Device_Name), New Date(2016, 9, 12)))
            Return lchangeList
        End Function
        ''' <summary>
        ''' Member names double as field keys in GetFields, DBFieldItem and Fn, and they are listed
        ''' in the same order as the fields are added.
        ''' </summary>
        Public Enum Fields
            GUID
            Passthrough_Device_Name
            SiteGUID
            Device_Type
            User_Name
            Password
            Enable_Secret
            IP_Address
            Install_Date
            Description
            Settings
            Commands
            RSAKey_File_Path
            RSAKey_Passphrase
            SSH_Authentication_Method
            Node_User_Name
            Node_Password
        End Enum
    End Class 'Passthrough_Device

End Namespace
'Namespace Unique.CAIRS.Common.Schema
