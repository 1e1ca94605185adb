' Describes the SwitchConnection table to the schema layer. GetFields builds one DBField per
' Fields member, naming each by the member's ToString, and DBFields caches that collection in
' m_DbFields on first use. DBFieldItem, Fn and SQLJoin resolve an enum member to its field and
' then to a column name, bare or table-qualified, so callers never spell column names by hand. The
' IClsDatabaseSchema methods use Fn to add a unique constraint on GUID and three relations to a
' DataSet whose SwitchConnection table must already exist, while GetChanges, GetMetaProperties and
' the dropdown helpers supply change and display metadata.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchConnection
        Implements IClsDatabaseSchema
        ' Data Definition
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsChangedSchema
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, filing the table under the "Switch"
        ''' action class and showing the connection key column as its primary display field. Calling
        ''' Fn here goes through DBFields, so the field definitions get built if they are not yet
        ''' cached.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim Meta As New MetaSchemaProperties
            With Meta
                .ActionClass.Add("Switch")
                .PrimaryDisplayFieldList.Add(Fn(SwitchConnection.Fields.ConnectionKeyGUID))
            End With
            Return Meta
        End Function
        ''' <summary>
        ''' Each member's ToString is the name GetFields gives its DBField, and DBFieldItem looks
        ''' fields up by that same string. Renaming a member therefore renames the lookup key, and
        ''' adding a member without a matching .Add in GetFields leaves DBFieldItem no field of that
        ''' name to return.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            ConnectionKeyGUID
            Switch_Computer_Name
            Switch_Instance_Number
            Connection_Type
            User_Name
            Access_Code
            IP_Address
            IP_Port
            Comm_Port
            Data_Bits
            Parity
            Stop_Bits
            Baud_Rate
            Use_RTS
            Use_XOn_XOff
            Connection_Priority
            Dedicated_SMA   ' Reply Anything or only my reply
            In_Use
            Client_IP_or_Host_Name
            PassthroughDeviceGUID
            Security_Protocol_Type
            SSH_Authentication_Method
            Folder_Path_from_CES
            ' Named by the client's switch connection details (a new connection starts with False).
            RequirePasswordRotation
            ' The SMA server's settings of the connection (018 SMA reads them for the SMA service).
            ServerName
            Protocol
            LocalPort
            ConTimeOut
            LineDirection
            LineModemType
            LineVisProtocol
            ConDataSrc
            VisLocation
        End Enum

        ''' <summary>
        ''' Instance view of the shared TblName, so code holding an instance and code without one
        ''' both use the same table name.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public Shared ReadOnly Property TblName() As String
            Get
                Return "SwitchConnection"
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the whole collection and also stores it in m_DbFields before returning it, so
        ''' DBFields normally calls it only once. Each DBField gets the table name, the enum
        ''' member's name, a Boolean flag, the CLR type, a size where one is given, a default rule
        ''' and, for GUID keys, a relationship to the owning table.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                ' GUID is the only field here with DbFieldDefault.NewGuid, and
                ' CreateTableConstraints makes it unique.
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), Nothing, DbFieldDefault.NewGuid))
                .Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), Nothing, DbFieldDefault.ValueNotSet, Switch.GUIDRelationship(Nothing), p_fieldDescription:="This identifies each record in the table."))
                .Add(New DBField(TableName, Fields.ConnectionKeyGUID.ToString, True, GetType(System.Guid), Nothing, DbFieldDefault.ValueNotSet, SwitchConnectionKeyDefinition.GUIDRelationship(), p_fieldDescription:="Identifies the Connection Key."))
                .Add(New DBField(TableName, Fields.Switch_Computer_Name.ToString, False, GetType(String), 120, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Computer Name for the Switch Connection."))
                .Add(New DBField(TableName, Fields.Switch_Instance_Number.ToString, False, GetType(Integer), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Switch Instance Number for multiple instances of the Switch Connection."))
                ' Connection_Type, Security_Protocol_Type and SSH_Authentication_Method are stored
                ' as Byte. Each one gets a dropdown manager constructed from the matching enum
                ' type under Unique.DTO.Table.SwitchConnection.
                Dim ConnectionType As New DBField(TableName, Fields.Connection_Type.ToString, True, GetType(Byte), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="")
                ConnectionType.DropdownManager = DropdownManagerForConnectionType()
                .Add(ConnectionType)
                .Add(New DBField(TableName, Fields.User_Name.ToString, True, GetType(String), 120, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the current User name for the Switch Connection."))
                ' Access_Code is typed SqlBinary, so its values are handled as raw bytes rather
                ' than as text like User_Name.
                .Add(New DBField(TableName, Fields.Access_Code.ToString, False, GetType(System.Data.SqlTypes.SqlBinary), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Access Code for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.IP_Address.ToString, False, GetType(String), 40, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the IP Address Or Domain Name for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.IP_Port.ToString, False, GetType(String), 20, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the IP Port for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Comm_Port.ToString, False, GetType(Byte), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Comm Port for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Data_Bits.ToString, False, GetType(String), 1, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Data Bits for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Parity.ToString, False, GetType(String), 5, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Parity for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Stop_Bits.ToString, False, GetType(String), 3, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Stop Bits of for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Baud_Rate.ToString, False, GetType(Integer), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Baud Rate for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Use_RTS.ToString, True, GetType(Boolean), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the RTS for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Use_XOn_XOff.ToString, True, GetType(Boolean), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Use of On Or Off for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Connection_Priority.ToString, False, GetType(Integer), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Connection Priority for the selected Switch Connection."))
                .Add(New DBField(TableName, Fields.Dedicated_SMA.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.None))
                .Add(New DBField(TableName, Fields.In_Use.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.None))
                .Add(New DBField(TableName, Fields.Client_IP_or_Host_Name.ToString, False, GetType(String), 100, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Client IP Or Host Name to be used in place of default IP Address"))
                ' This field is related to PassthroughDevice here, and CreateForeignKeyConstraints
                ' gives it Rule.None in both rule arguments.
                .Add(New DBField(TableName, Fields.PassthroughDeviceGUID.ToString, False, GetType(System.Guid), Nothing, DbFieldDefault.ValueNotSet, PassthroughDevice.GUIDRelationship(Nothing, False), p_fieldDescription:="The Passthrough Device used for this switch connection"))
                Dim SecurityProtocolType As New DBField(TableName, Fields.Security_Protocol_Type.ToString, False, GetType(Byte), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Specify Protocol Type for VOIP switches.")
                SecurityProtocolType.DropdownManager = DropdownManagerForSecurityProtocolType()
                .Add(SecurityProtocolType)
                Dim SSHAuthMethod As New DBField(TableName, Fields.SSH_Authentication_Method.ToString, False, GetType(Byte), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Determines Renci.SshNet authentication method.  Blank means KeyboardInteractiveAuthentication then Passwordauthentication.")
                SSHAuthMethod.DropdownManager = DropdownManagerForSshAuthenticationMethod()
                .Add(SSHAuthMethod)
                Dim FolderPathFromCES As New DBField(TableName, Fields.Folder_Path_from_CES.ToString, False, GetType(String), 0, p_fieldDescription:="When transferring config files from CES to the switch, this is the root folder where the files need to be transferred.")
                .Add(FolderPathFromCES)
                .Add(New DBField(TableName, Fields.RequirePasswordRotation.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Marks the connection's access code as one that must be rotated."))
                ' From here on the fields pass no default argument and no relationship, relying on
                ' DBField's optional parameters; ConTimeOut also passes no size.
                .Add(New DBField(TableName, Fields.ServerName.ToString, False, GetType(String), 128, p_fieldDescription:="The SMA server (computer name) that serves the connection."))
                .Add(New DBField(TableName, Fields.Protocol.ToString, False, GetType(String), 50, p_fieldDescription:="The SMA line protocol of the connection."))
                .Add(New DBField(TableName, Fields.LocalPort.ToString, False, GetType(String), 50, p_fieldDescription:="The SMA server's local port of the connection."))
                .Add(New DBField(TableName, Fields.ConTimeOut.ToString, False, GetType(Integer), p_fieldDescription:="The SMA connection time-out."))
                .Add(New DBField(TableName, Fields.LineDirection.ToString, False, GetType(String), 50, p_fieldDescription:="The SMA line direction."))
                .Add(New DBField(TableName, Fields.LineModemType.ToString, False, GetType(String), 50, p_fieldDescription:="The SMA line's modem type."))
                .Add(New DBField(TableName, Fields.LineVisProtocol.ToString, False, GetType(String), 50, p_fieldDescription:="The SMA line's visual protocol."))
                .Add(New DBField(TableName, Fields.ConDataSrc.ToString, False, GetType(String), 255, p_fieldDescription:="The SMA connection's data source."))
                .Add(New DBField(TableName, Fields.VisLocation.ToString, False, GetType(String), 255, p_fieldDescription:="The SMA connection's visual location."))
            End With
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Default property, so a SwitchConnection instance can be indexed directly with a Fields
        ''' member. It goes through DBFields, so its first use builds the field collection.
        ''' </summary>
        Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As SwitchConnection.Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Lazy cache: the field definitions are built on first access and then reused by every
        ''' later call on this instance.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Returns the DBField's PermName, not the enum text itself. With IncludeTableInName set,
        ''' Fn(Fields.IP_Port, True) gives "SwitchConnection." followed by IP_Port's PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchConnection.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then FieldName = TableName & "." & FieldName
                Return FieldName
            End Get
        End Property

        ''' <summary>
        ''' Joins the qualified column, the operator and the value with nothing added between or
        ''' around them, so the caller supplies any spaces and quoting. For example,
        ''' SQLJoin(Fields.SwitchGUID, " = ", "Switch.GUID") gives the qualified SwitchGUID name
        ''' followed by " = Switch.GUID".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchConnection.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Changes to the owning Switch cascade through both rule arguments. The connection key and
        ''' passthrough device relations use Rule.None, so no action is taken on these rows when
        ''' those parents change.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(SwitchConnection.Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
            SwitchConnectionKeyDefinition.RelateToConnectionKeyGUID(dsNew, Me.TableName, Fn(SwitchConnection.Fields.ConnectionKeyGUID), System.Data.Rule.None, System.Data.Rule.None)
            PassthroughDevice.RelatePTDeviceMainGuid(dsNew, Me.TableName, Fn(SwitchConnection.Fields.PassthroughDeviceGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Requires dsNew to already hold a table named SwitchConnection; the unique constraint
        ''' covers the GUID column alone.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SwitchConnection.Fields.GUID)})
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Connection Key and provides the Computer for the Switch Connection with: Switch Instance Number (Multiple Instances), Connection Type, Computer IP Address, IP Port, Comm Port, Data Bits, Parity, Stop Bits, Baud Rate, and RTS.  It also identifies the Current User Name and Access Code, and Connection Priority."
            End Get
        End Property

        ' Helpers
        Public Shared Function DropdownManagerForConnectionType() As DBField.DropdownManagerClass
            ' Shared, so GetFields and other code can build the dropdown without an instance; each
            ' call returns a new manager.
            Return New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.SwitchConnection.ConnectionType))
        End Function
        Public Shared Function DropdownManagerForSecurityProtocolType() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.SwitchConnection.SecurityProtocolType))
        End Function
        Public Shared Function DropdownManagerForSshAuthenticationMethod() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.SwitchConnection.SshAuthenticationMethod))
        End Function


        ''' <summary>
        ''' Returns a fresh list with two entries on each call. The first pairs the string
        ''' "Web_Service_Url" with the current column name of Client_IP_or_Host_Name, the second
        ''' passes only "Passthrough_Device", and each carries a DateTime built from a fixed tick
        ''' count.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim changes As New List(Of Utility.ChangeSchemaItem)

            ' Fn depends on DBFields, so building this list also builds the field collection when
            ' it is not yet cached.
            changes.Add(New Utility.ChangeSchemaItem("Web_Service_Url", Fn(SwitchConnection.Fields.Client_IP_or_Host_Name), New DateTime(635983488000000000)))
            changes.Add(New Utility.ChangeSchemaItem("Passthrough_Device", New DateTime(636092352000000000)))

            Return changes

        End Function
    End Class

End Namespace
