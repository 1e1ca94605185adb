' Describes the schema of a table that holds default CALTETIX device values for a standard set
' template. Field definitions are built once, the first time DBFields is read. The table is tied
' to StandardSetTemplate through StandardSetTemplateGUID with cascade rules. A unique constraint
' on that column allows at most one device-defaults row per template.
Imports Unique.CAIRS.Common.Schema.Definition.General
Imports Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase
Imports Unique.Utilities
Imports System.Data
Imports Unique.CAIRS.Common.Schema.Helpers

Namespace Schema
    Partial Public Class StandardSetTemplateCALTETIXDevice
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Create the meta schema properties object for this table.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objMetaSchema As New Unique.Meta.DBSchema.MetaSchemaProperties

            ' Only the "StandardSetTemplate" action is registered, so actions on this table fall
            ' under the template's action class.
            objMetaSchema.ActionClass.Add("StandardSetTemplate") 'add the actions this meta properties allow to take place on the related table

            Return objMetaSchema
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields itself and returns it. The numeric argument after the type is 255 for
        ''' the set type name, 50 for the shorter strings and 0 for GUID.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.CALTETIX_Set_Type_Name.ToString, False, GetType(System.String), 255, p_fieldDescription:="Identifies the Set Type."))
            ' Stored as an Int32 and offered through an enum dropdown over DeviceType.
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.CALTETIX_Device_Type.ToString, True, GetType(System.Int32), p_fieldDescription:="The type of device, as defined in the CALTETIX API.", p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of DeviceType)))
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.CALTETIX_LAN_ID.ToString, False, GetType(System.String), 50, p_fieldDescription:="The LAN ID."))
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.CALTETIX_Device_Configured.ToString, True, GetType(System.Boolean), p_fieldDescription:="Indicates whether or not the phone has been configured."))
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.CALTETIX_Device_Software_Version.ToString, False, GetType(System.String), 50, p_fieldDescription:="The software version of the phone."))
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.CALTETIX_Device_Description.ToString, False, GetType(System.String), 50, p_fieldDescription:="The software version of the phone."))
            m_DbFields.Add(New DBField(TableName, StandardSetTemplateCALTETIXDevice.Fields.StandardSetTemplateGUID.ToString, True, GetType(System.Guid), p_fieldDescription:="The related set template."))
            ' The version stamp field is added last and has no Fields member, so DBFieldItem and
            ' Fn cannot reach it.
            m_DbFields.Add(VersionStamp.CreateField(TableName))
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Built on first read and reused after that, so all callers of this instance share the
        ''' same field objects.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Making StandardSetTemplateGUID unique limits each template to one row of device
            ' defaults.
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.StandardSetTemplateGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rules passed are Cascade, so this row follows changes to its parent template's
            ' key and its removal.
            Call StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' No indexes are added here.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.CALTETIX_LAN_ID) gives "CALTETIX_LAN_ID". With IncludeTableInName set to True,
        ''' the table name and a dot are put in front.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strTblName As String = WhichField.ToString
                If IncludeTableInName Then strTblName = TableName & "." & strTblName
                Return strTblName
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of default values for CALTETIX device records, when using the related standard set template."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The member order differs from the order in which fields are added, which is harmless
        ''' because every lookup goes by the member's name.
        ''' </summary>
        Public Enum Fields
            GUID
            StandardSetTemplateGUID
            CALTETIX_Set_Type_Name
            CALTETIX_Device_Type
            CALTETIX_LAN_ID
            CALTETIX_Device_Configured
            CALTETIX_Device_Software_Version
            CALTETIX_Device_Description
        End Enum
    End Class
End Namespace
