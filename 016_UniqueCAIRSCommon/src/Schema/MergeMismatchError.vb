' Defines the MergeMismatchError table for IClsDataDefinition: seven columns that record, for each
' path number, the name, type and GUID of the item on the source connection and of the item on
' another matching connection. DataFields builds the collection inline on first access and keeps
' it in m_dbFields. The default Fn property returns the enum member's text directly, without
' touching the collection. It agrees with DataFields only because both take column names from
' Fields.ToString. GetMetaProperties returns a new properties object on each call, with the single
' action class "Building".
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Public Class MergeMismatchError
        Implements IClsDataDefinition

        ''' <summary>
        ''' Stays Nothing until DataFields is first read; every later read returns this same
        ''' collection.
        ''' </summary>
        Private m_dbFields As DBFieldCollection
        Public Const TableName As String = "MergeMismatchError"

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties _
 Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Building")
        End Function

        ''' <summary>
        ''' Default property, so an instance indexed as obj(Fields.Source_Type) returns
        ''' "Source_Type". No table prefix is added, and the name is not checked against DataFields.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_dbFields Is Nothing Then
                    ' The seven Add calls run only on the first read. Path_Number is the only
                    ' column passed True as the third argument and the only Int32 column; the two
                    ' GUID columns use System.Guid, and the rest are String.
                    m_dbFields = New DBFieldCollection
                    'Path Number
                    m_dbFields.Add(New Utilities.DBField(TableName, Fields.Path_Number.ToString, _
                                                True, GetType(Int32), , , , , , _
                                                "The path number that has the error."))

                    'Source Item Name
                    m_dbFields.Add(New Utilities.DBField(TableName, Fields.Source_Item_Name.ToString, _
                                                False, GetType(String), , , , , , _
                                                "The name of the configured item on the source connection."))

                    'Source Type
                    m_dbFields.Add(New Utilities.DBField(TableName, Fields.Source_Type.ToString, _
                                                False, GetType(String), , , , , , _
                                                "Identifies the type of item that is assigned to the source path."))

                    'Other Item Name
                    m_dbFields.Add(New Utilities.DBField(TableName, Fields.Other_Item_Name.ToString, _
                                                False, GetType(String), , , , , , _
                                                "The name of the configured item on another matching connection."))

                    'Other Type
                    m_dbFields.Add(New Utilities.DBField(TableName, Fields.Other_Type.ToString, _
                                                False, GetType(String), , , , , , _
                                                "Identifies the type of item that is assigned to the other path."))

                    'Source GUID
                    m_dbFields.Add(New Utilities.DBField(TableName, Fields.SourceGuid.ToString, _
                                                False, GetType(Guid), , , , , , _
                                                "The GUID of the source item."))

                    'Other GUID
                    m_dbFields.Add(New Utilities.DBField(TableName, Fields.OtherGuid.ToString, _
                                                False, GetType(Guid), , , , , , _
                                                "The GUID of the other item."))
                End If
                Return m_dbFields
            End Get
        End Property

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TableName
            End Get
        End Property

        ''' <summary>
        ''' Column names come from these members' text, so SourceGuid and OtherGuid carry no
        ''' underscore while the others do, and renaming a member renames its column.
        ''' </summary>
        Public Enum Fields
            Path_Number
            Source_Item_Name
            Source_Type
            Other_Item_Name
            Other_Type
            SourceGuid
            OtherGuid
        End Enum
    End Class

End Namespace
