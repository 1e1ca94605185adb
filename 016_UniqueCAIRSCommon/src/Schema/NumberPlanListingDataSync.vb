' Defines a switch-sync staging table for number plan listings. It starts with six common sync
' columns for identity, project, processing and record state, status and configured set. These are
' followed by two columns for every NumberPlanListing column: one for the vendor's original value
' and one with the suffix _CAIRS for the translated value. Because the listing's own field list
' drives these pairs, adding a column to NumberPlanListing adds two columns here. Only a GUID
' unique constraint and a SyncProjectGUID index are created, and no foreign keys are defined.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports Unique.Meta.DbSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Common.Schema

Namespace Schema
    Partial Public Class NumberPlanListingDataSync
        Implements IClsDatabaseSchema, IClsDataDefinition
#Region " Constructor "
#End Region

#Region " Interface Implementation "
#Region "Meta Class"

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retVal As New MetaSchemaProperties

            With retVal
                .ActionClass.Add("Switch")
            End With

            Return retVal
        End Function
#End Region

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString(), True, GetType(Guid)))
            ' Processing_State and Record_State are bytes whose dropdown values come from the two
            ' SwitchSyncProject enums; only Processing_State uses the DefaultValue default.
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Processing_State.ToString(), True, GetType(Byte), , DbFieldDefault.DefaultValue, , , , , , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Record_State.ToString(), True, GetType(Byte), , DbFieldDefault.NotSpecified, , , , , , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Status.ToString(), False, GetType(String)))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.ConfiguredSetGUID.ToString(), False, GetType(Guid)))

            ' Each call builds a fresh NumberPlanListing, which in turn builds its own field
            ' collection.
            Dim planListing As New NumberPlanListing
            For Each field As DBField In planListing.DBFields
                Dim vendorFieldName As String = field.NameInView
                ' The listing's GUID column is renamed to the listing table name plus "GUID" so
                ' that it does not collide with this table's own GUID column. Other names pass
                ' through unchanged, so Directory_Number yields the columns Directory_Number and
                ' Directory_Number_CAIRS.
                If vendorFieldName = "GUID" Then
                    vendorFieldName = planListing.TableName & "GUID"
                End If

                ' First insert the Vendor Original Value
                m_DbFields.Add(New DBField(TableName, vendorFieldName, False, field.DataType, field.MaxLength, , field.Relationship, , , field.FieldDescription, , field.DropdownManager, field.CustomDropDown, field.SchemaRelateFilter))
                ' Now the Translated Cairs value
                m_DbFields.Add(New DBField(TableName, String.Concat(vendorFieldName, "_CAIRS"), False, field.DataType, field.MaxLength, , field.Relationship, , , field.FieldDescription, , field.DropdownManager, field.CustomDropDown, field.SchemaRelateFilter))
            Next

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Customize Table Constraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {SwitchSyncCommonFields.GUID.ToString()})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'Sub called to create foreign key constraint
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Fn resolves through the field collection, so the index is built on the PermName of
            ' the SyncProjectGUID field.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(SwitchSyncCommonFields.SyncProjectGUID)})
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncCommonFields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        ''' Unlike NumberPlanListing.Fn, the name comes from the PermName of the matching DBField
        ''' rather than the enum text. The field must therefore already be in DBFields under the
        ''' enum's name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchSyncCommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String = Me(WhichField).PermName

                If IncludeTableInName Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As SwitchSyncCommonFields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
#End Region

#Region " Class Information "

#End Region
    End Class

End Namespace
