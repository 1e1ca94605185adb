Imports Unique.Utilities


Namespace Schema
    ''' <summary>
    '''   Returns Schema Class with All Table and Field Definitions
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Partial Public Class IntercomGroupMember
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema


#Region " IClsDatabaseSchema Members"
        ''' <summary>
        '''  Returns table meta data (actions, etc.)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
            properties.ActionClass.Add(Unique.CAIRS.Common.Schema.EN_Switch.ActionClassSwitch)
            Return properties
        End Function
#End Region


#Region " IClsDataDefinition Members"
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return IntercomGroupMember.TblName
            End Get
        End Property
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' The view supplies only the table-qualified SwitchGUID name for the filter below.
            Dim tblConfiguredSetDevice As New Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

            ' This filters the intercom group relationship on ConfiguredSetDevice.SwitchGUID.
            Dim SRF As New DBField.SchemaRelationshipFilter({tblConfiguredSetDevice.Fn(tblConfiguredSetDevice.Fields.SwitchGUID, True)})
            Dim fld As New DBField(TableName, Fields.IntercomGroupGUID.ToString, True, GetType(Guid), p_schemaRelationship:=IntercomGroup.GUIDRelationship, p_fieldDescription:="Identifies the Intercom Group Member", p_schemaRelationshipFilter:=SRF)
            m_DbFields.Add(fld)
            ' SetButtonGUID is required but has no relationship or description, unlike the same
            ' field in CallPickUpGroupMember.
            m_DbFields.Add(New DBField(TableName, Fields.SetButtonGUID.ToString, True, GetType(Guid), p_fieldDescription:=""))
            ' The address is optional, up to 200 characters.
            m_DbFields.Add(New DBField(TableName, Fields.Intercom_Address.ToString, False, GetType(String), 200, p_fieldDescription:=""))
            m_DbFields.Add(New DBField(TableName, Fields.PortIntercomID.ToString, False, GetType(Byte), p_fieldDescription:="Intercom ID of the member port (018 switch sync appends it to the intercom string)"))
            m_DbFields.Add(New DBField(TableName, Fields.UnitName.ToString, False, GetType(String), 50, p_fieldDescription:="Unit name the switch reports as the comment of the member (018 switch sync stores it)"))
            Return m_DbFields

        End Function
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' A set button may join a given intercom group only once, but it may belong to several
            ' groups.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.IntercomGroupGUID), Fn(Fields.SetButtonGUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Every IntercomGroupGUID must match an IntercomGroup row, and every SetButtonGUID
            ' must match a SetButton row.
            IntercomGroup.RelateToIntercomGroupGuid(dsNew, TableName, Fn(Fields.IntercomGroupGUID))
            SetButton.RelateToSetButtonGuid(dsNew, TableName, Fn(Fields.SetButtonGUID))
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

#End Region


#Region " IClsDataDefinition2 Members"
#Enable Warning BC42301 ' XML comment block is not well-formed.
        ''' <summary>
        ''' The member names become field names through ToString. Renaming a member renames the
        ''' column and breaks lookups by name.
        ''' </summary>
        Public Enum Fields
            GUID
            IntercomGroupGUID
            SetButtonGUID
            Intercom_Address
            PortIntercomID
            UnitName
        End Enum
#End Region

        ''' <summary>
        ''' Returns DBField for requested item (By enum field type)
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        ''' Returns Schema Field Name for passed Field type
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName">adds "TableName." in front of the fieldname</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' This returns the field's PermName. With IncludeTableInName it is prefixed with
                ' "IntercomGroupMember.".
                Dim res As String = Me(WhichField).PermName
                If IncludeTableInName Then res = TableName + "." + res
                Return res
            End Get
        End Property
        ''' <summary>
        '''  Joins specified Field with passed value.  Returns String  
        '''  Example:  UserName + =  + "'Admin'"
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator">Only support "value" operator now: = or <> etc.. more later (between)</param>
        ''' <param name="Value">Value to use with operator</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended exactly as passed, so string values must already carry their
            ' quotes.
            Return Me.Fn(WhichField, True) + [Operator] + Value
        End Function

        ''' <summary>
        '''  Used by advanced reports to display a user configurable list of tables 
        '''  to use when constructing ad-hoc reports
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Unlike CallPickUpGroupMember, intercom members are listed for ad-hoc reports.
                Return True
            End Get
        End Property
        ''' <summary>
        '''  Used by advanced reports to display a user friendly description of the table
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Itercom Group Member and provides the Telephon Number for that Member."
            End Get
        End Property
    End Class

End Namespace
