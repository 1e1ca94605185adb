' Describes the schema of a table that holds at most one set of line parameters per CALTETIX
' station, with most of its parameter columns coming from CALTETIXLineParameterBase. DBFields
' builds the columns the first time it is read: this class adds the row key and the station
' reference, then the base class adds its columns. Constraints and the single foreign key to
' CALTETIXStation are applied to a DataSet table found by TableName. Fn and DBFieldItem map Fields
' enum values to column names and DBField objects.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
	Partial Public Class CALTETIXStationLineParameter
		Inherits CALTETIXLineParameterBase
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retVal As New MetaSchemaProperties
            retVal.SwitchSyncProps.Included = True
            retVal.ActionClass.Add("CALTETIXDevice")
            retVal.ActionClass.Add("CALTETIXStation")
            Return retVal
        End Function
        ''' <summary>
        ''' Because this overrides the base property, any code in CALTETIXLineParameterBase that
        ''' reads TableName gets this table's name.
        ''' </summary>
        Public Overrides ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        Private Function GetFields() As DBFieldCollection
            ' m_DbFields has to hold the new collection before GetFieldsBase runs, because that
            ' call's return value is ignored and the collection returned here is m_DbFields.
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIXStationGUID.ToString, True, GetType(Guid), , , , , , "Relates to the CALTETIX station that these line parameters are related to."))

            ' Runs after GUID and CALTETIXStationGUID are added, so those two key columns come
            ' first in the collection.
            GetFieldsBase()
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    ' GetFields sets m_DbFields itself, so later reads reuse this collection
                    ' instead of building it again.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property


        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A unique CALTETIXStationGUID allows at most one line-parameter row per station.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CALTETIXStationGUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on delete and update means that removing or re-keying a station removes or
            ' updates its line-parameter row.
            CALTETIXStation.RelateToGUID(dsNew, TableName, Fn(Fields.CALTETIXStationGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Left empty: this table declares no indexes beyond its unique constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As CALTETIXStationLineParameter.Fields) As DBField
            Get
                ' Looks the column up by the enum member's name, so it only finds columns whose
                ' names match Fields members; the first read also builds the collection.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As CALTETIXStationLineParameter.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim retVal As String = WhichField.ToString
                If IncludeTableInName = True Then
                    ' For example, Fn(Fields.CALTETIXStationGUID, True) returns TableName followed
                    ' by ".CALTETIXStationGUID"; without the flag it returns just the bare name.
                    retVal = TableName & "." & retVal
                End If
                Return retVal
            End Get
        End Property

        ''' <summary>
        ''' Declares the description of this object 
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "Line parameters for the related CALTETIX Station."
            End Get
        End Property

        ''' <summary>
        ''' Returns true if the properties or child collection are visible to the user.  If you want the object properties accessible to the used but not the base collection of this object, use Custom Editor
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
