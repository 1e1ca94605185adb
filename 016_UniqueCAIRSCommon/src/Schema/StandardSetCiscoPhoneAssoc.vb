' Describes a link table that ties a standard set device to its Cisco phone or CTI route point
' record, together with the switch, the device name and a mobility profile. GetMetaProperties
' names the parents that switch sync requires. CreateForeignKeyConstraints binds three GUID
' columns to those parents with cascading rules, and CreateIndexes indexes the lookup columns. As
' in DeleteRef, the column list is built lazily through DBFields.
Option Explicit On
Option Strict On

Imports System.Collections.Generic
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Utility

Namespace Schema

    Partial Public Class StandardSetCiscoPhoneAssoc
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Registers three action classes and marks the table as a switch-sync child. Each required
        ''' parent is paired with the column that holds its GUID; for example, CiscoCtiRoutePoint is
        ''' paired with CiscoCtiGuid.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
            metaProps.ActionClass.Add("StandardSetDevice")
            metaProps.ActionClass.Add("StandardButton")
            metaProps.ActionClass.Add("CiscoPhone")

            metaProps.SwitchSyncProps.ChildIncluded = True
            metaProps.SwitchSyncProps.AddRequiredParent("StandardSetDevice", Fn(Fields.StandardSetDeviceGUID))
            metaProps.SwitchSyncProps.AddRequiredParent("CiscoPhone", Fn(Fields.CiscoPhoneGuid))
            metaProps.SwitchSyncProps.AddRequiredParent("CiscoCtiRoutePoint", Fn(Fields.CiscoCtiGuid))

            Return metaProps
        End Function
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' StandardSetDeviceGUID, CiscoDeviceName and SwitchGUID take True in the third
            ' argument. The phone, CTI and mobility profile GUIDs take False, and their
            ' descriptions say each is set only if the related record exists.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.StandardSetDeviceGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "Related standard set button, if the record exists."))
            m_DbFields.Add(New DBField(TableName, Fields.CiscoDeviceName.ToString, True, GetType(System.String), 255, DbFieldDefault.Nothing, , , , "Related cisco device name in switch, if the record exists in the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "Reference to the switch related to the Cisco record."))
            m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "Related Cisco Phone, if the record exists."))
            m_DbFields.Add(New DBField(TableName, Fields.CiscoCtiGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "Related Cisco CTI Phone, if the record exists."))
            m_DbFields.Add(New DBField(TableName, Fields.CiscoMobilityProfileGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.Nothing, , , , "Related Cisco device mobility profile, if the record exists."))

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the columns once, and later calls reuse the cached collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Each parent gets Rule.Cascade for both delete and update, so deleting or rekeying a
            ' phone, a CTI route point or a standard set device asks the matching link rows to
            ' follow. SwitchGUID and CiscoMobilityProfileGUID get no foreign key.
            CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoPhoneGuid), Rule.Cascade, Rule.Cascade)
            CiscoCtiRoutePoint.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoCtiGuid), Rule.Cascade, Rule.Cascade)
            StandardSetDevice.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetDeviceGUID), Rule.Cascade, Rule.Cascade)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Adds non-unique indexes on the three parent GUID columns and on the mobility profile
            ' GUID. SwitchGUID is not indexed, and GUID's uniqueness comes from
            ' CreateTableConstraints.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardSetDeviceGUID))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CiscoPhoneGuid))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CiscoCtiGuid))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CiscoMobilityProfileGUID))
        End Sub

        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim Changes As New List(Of ChangeSchemaItem)
            ' CiscoGatewayGuid is reported as a removed column and appears in neither GetFields
            ' nor Fields.
            Changes.Add(ChangeSchemaItem.DeletedField("CiscoGatewayGuid", New DateTime(2020, 7, 25)))
            Return Changes
        End Function

        <Flags()>
        Public Enum Fields
            GUID
            StandardSetDeviceGUID
            CiscoDeviceName
            SwitchGUID
            CiscoPhoneGuid
            CiscoCtiGuid
            CiscoMobilityProfileGUID
        End Enum
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum name, or TableName &amp; "." &amp; name when qualified; for example,
        ''' "CiscoPhoneGuid" or TableName followed by ".CiscoPhoneGuid".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFieldName As String = WhichField.ToString
                If IncludeTableInName Then strFieldName = TableName & "." & strFieldName
                Return strFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Links a standard set device to it's respective cisco phone, cisco cti, cisco gateway, etc records."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class
End Namespace
