' Describes a working table of number ranges within a number plan. Each row holds start and end
' numbers as text, a number type, and an optional switch with its name. BuildTable turns the field
' list into an empty DataTable, and the default indexer Fn supplies column names, optionally with
' underscores replaced by spaces. Only a unique constraint on GUID is created; no foreign keys or
' indexes are added.
Option Strict On
Option Explicit On
Option Infer Off


Imports Unique.Meta.DbSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
    Partial Public Class NumberPlanRangeOverview
        Implements IClsDatabaseSchema, IClsDataDefinition
#Region " Constructor "
#End Region
        Public Shared ReadOnly RANGE_LIMIT As Long = 10000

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

#End Region

#Region " Class Information "
#Region "Site Settings Fields Definition"
        Public Enum Fields As Integer
            GUID
            NumberPlanGUID
            Start_Number
            End_Number
            Number_Type
            SwitchGUID
            Switch_Name
        End Enum

        ''' <summary>
        ''' Default indexer: Me(Fields.Start_Number) gives "Start_Number", and with
        ''' removeUnderscores set to True it gives "Start Number", with each underscore becoming one
        ''' space. The spaced form no longer matches the column names that GetFields and BuildTable
        ''' produce.
        ''' </summary>
        Default Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal removeUnderscores As Boolean = False) As String
            Get
                If removeUnderscores Then
                    Return Replace(whichField.ToString(), "_", Space(1))
                End If

                Return whichField.ToString()
            End Get
        End Property
        '----------------------------------------------------------------------------------
        Private Function GetFields() As DBFieldCollection
            ' Builds a local collection and leaves caching to DbFields. Start_Number and
            ' End_Number are strings, so any comparison on them is textual unless the values are
            ' converted first.
            Dim fieldCollection As New DBFieldCollection
            fieldCollection.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.NewGuid))
            fieldCollection.Add(New DBField(TableName, Fields.NumberPlanGUID.ToString(), True, GetType(System.Guid),, DbFieldDefault.NotSpecified, NumberPlanMain.GUIDRelationship()))
            fieldCollection.Add(New DBField(TableName, Fields.Start_Number.ToString(), True, GetType(String)))
            fieldCollection.Add(New DBField(TableName, Fields.End_Number.ToString(), True, GetType(String)))
            fieldCollection.Add(New DBField(TableName, Fields.Number_Type.ToString(), True, GetType(Byte)))
            fieldCollection.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), False, GetType(Guid),,,
                                        Switch.SwitchGUIDRelationship()))
            fieldCollection.Add(New DBField(TableName, Fields.Switch_Name.ToString(), False, GetType(String)))

            Return fieldCollection

        End Function
        Public ReadOnly Property DbFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_dbFields Is Nothing Then
                    m_dbFields = GetFields()
                End If
                Return m_dbFields
            End Get
        End Property
        ''' <summary>
        ''' Not the default member here, since Fn holds that role; it looks the field up by its enum
        ''' name.
        ''' </summary>
        Public ReadOnly Property DbFieldItem(ByVal whichField As Fields) As DBField
            Get
                Return DbFields(whichField.ToString())
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Each call creates a new, detached table with one column per field, named by NameInView
        ''' and typed by DataType. It carries no keys, constraints, lengths or defaults.
        ''' </summary>
        Public Function BuildTable() As DataTable
            Dim dt As New DataTable(TableName)
            For Each field As DBField In DbFields
                dt.Columns.Add(field.NameInView, field.DataType)
            Next
            Return dt
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Internally used for Number Plan Listing."
            End Get
        End Property

        'Sub called to create foreign key constraint
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        'Customize Table Constraints
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Me(Fields.GUID) goes through the default Fn indexer and yields "GUID".
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me(Fields.GUID)})
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
#End Region

#End Region
    End Class
End Namespace
