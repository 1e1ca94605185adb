Option Explicit On
Option Strict On
Imports System.IO
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema
Imports Unique.DTO.Table.CollectSource
Namespace Schema


    ''' <summary>
    ''' Schema class for table CollectLocationPreference, which stores check-in preferences by collect location
    ''' </summary>
    Public Class CollectLocationPreference
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition


        ''' <summary>
        ''' Collect Fields
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Each member name becomes the column name through ToString in GetFields, DBFieldItem
            ''' and Fn. Renaming a member renames the column and every lookup that uses it.
            ''' </summary>
            GUID
            CollectLocationGUID
            Location_Check_In_Interval
            Location_Interval_Type
            Location_Check_In_Grace_Period
            Location_Grace_Period_Interval_Type
        End Enum

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim propCollectSourceSchema As New MetaSchemaProperties
            '..Add tables that have data related to the source.
            propCollectSourceSchema.ActionClass.Add("CollectSource")

            Return propCollectSourceSchema
        End Function

        ''' <summary>
        ''' Returns the table name
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Sets and returns the fields for this table
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' This is the only column here passed False as the third argument. That matches its
            ' description, where an empty value stands for the default preference for locations
            ' without their own row.
            m_DbFields.Add(New DBField(TableName, Fields.CollectLocationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.InitGuid, CollectLocation.GUIDRelationship(), , , "Reference to the collect location.  An empty value indicates the default preference for location records that have no related preference record."))
            ' The interval and grace period columns are System.Byte, so each holds 0 to 255. Each
            ' is paired by name and description with an interval type column.
            m_DbFields.Add(New DBField(TableName, Fields.Location_Check_In_Interval.ToString, True, GetType(System.Byte), , DbFieldDefault.InitPrimitiveNum, , , , "The desired check-in interval."))
            ' The dropdown is built from CollectIntervalType, but the column is System.Byte, so
            ' any enum value stored here has to fit in 0 to 255.
            m_DbFields.Add(New DBField(TableName, Fields.Location_Interval_Type.ToString, True, GetType(System.Byte), , DbFieldDefault.InitPrimitiveNum, , , , "The type of interval, such as never, minutes, hours, days, months, etc.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CollectSource.CollectIntervalType)))
            m_DbFields.Add(New DBField(TableName, Fields.Location_Check_In_Grace_Period.ToString, True, GetType(System.Byte), , DbFieldDefault.InitPrimitiveNum, , , , "The grace period after which a missed check-in could trigger a notification."))
            m_DbFields.Add(New DBField(TableName, Fields.Location_Grace_Period_Interval_Type.ToString, True, GetType(System.Byte), , DbFieldDefault.InitPrimitiveNum, , , , "The type of interval of the grace period, such as never, minutes, hours, days, months, etc.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CollectSource.CollectIntervalType)))

            Return m_DbFields
        End Function
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Returns the database fields, which are based on the enum Fields
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built once per instance, on first read. GetFields also assigns
                ' m_DbFields itself, so calling it again replaces the cached collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' CollectLocationGUID is unique on its own, so adding a second preference row for a
        ''' location that already has one fails.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            '..Add a unique constraint to the table
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            '..Add a unique constraint for the collect location GUID to ensure there is only one 
            '.. preference row per location entry
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CollectLocationGUID)})

        End Sub

        ''' <summary>
        ''' Both the delete and update rules are Cascade. Removing a location removes its preference
        ''' row, and changing a location's GUID carries through to the preference row.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            '..Creates the foreign key constraints for this table.

            CollectLocation.RelateToGUID(dsNew, TableName, Fn(Fields.CollectLocationGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            '..Create any necessary indexes here
        End Sub

        ''' <summary>
        ''' Allows you to reference the DBField object through the Fields ENUM
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Return the field name qualified with the table name
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.GUID) gives "GUID", and Fn(Fields.GUID, True) gives the
                ' table name followed by ".GUID".
                Dim sFieldName As String = WhichField.ToString
                If IncludeTableInName = True Then
                    sFieldName = TableName & "." & sFieldName
                End If
                Return sFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Preferences by collect location."
            End Get
        End Property

        ''' <summary>
        ''' Indicates whether this table is visible to the User.  If False, then this is tables is for CAIRS internal use only
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


    End Class '..end CollectLocationPreference

End Namespace
