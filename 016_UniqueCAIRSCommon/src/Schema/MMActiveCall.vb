' Defines the schema of a table of calls currently in progress, built from the Fields enum whose
' member names are used as column names. DBFields builds the DBFieldCollection on first read into
' the shared m_DbFields, and the indexer and Fn look columns up by the same enum text.
' CreateTableConstraints clusters rows on start time and makes GUID unique, CreateIndexes adds a
' PINGuid index, and CreateForeignKeyConstraints relates LineManagerGUID to MMLineManager. Each
' Create method finds its table in the DataSet it receives by TableName.
Imports Unique.Utilities
Imports Unique.UtilityBase
Imports Unique.Meta.DBSchema

Namespace Schema

    Public Class MMActiveCall
        Inherits BaseMMTable
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition


        ''' <summary>
        ''' Gets the meta properties of the table definition, including the initial 
        '''    Action Class that prevent form-level security check on this dataset.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As Unique.Meta.DBSchema.MetaSchemaProperties

            objProperties = New Unique.Meta.DBSchema.MetaSchemaProperties

            ' A new MetaSchemaProperties is built on each call, so callers never share one list.
            ' MMCallArchive and MMCallRecord register the same "ActiveCalls" name.
            objProperties.ActionClass.Add("ActiveCalls")

            GetMetaProperties = objProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                ' Every field, index and constraint in this class is keyed by the value returned
                ' here.
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Each member's ToString text becomes the column name, so renaming a member renames the
        ''' column and changes what DBFieldItem and Fn look up.
        ''' </summary>
        Enum Fields
            GUID
            PINGuid
            Start_Date_and_Time
            LineManagerGUID
            Inbound_Channel_Number
            Outbound_Channel_Number
            ANI_Calling_Number
            Called_Number
            Transfer_Date
        End Enum


        Private Function GetFields() As DBFieldCollection

            ' Assigns the shared m_DbFields as well as returning it, so calling this again
            ' replaces the collection DBFields hands out.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.PINGuid.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing, , , , "A reference to the GUID of the PIN used to make this call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Start_Date_and_Time.ToString, True, GetType(System.DateTime), , Utilities.DbFieldDefault.Nothing, , , , "The start date of this call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.LineManagerGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.Nothing, , , , "Reference to the line manager that handled this call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Inbound_Channel_Number.ToString, True, GetType(Integer), , Utilities.DbFieldDefault.Nothing, , , , "The channel number of the inbound call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Outbound_Channel_Number.ToString, True, GetType(Integer), , Utilities.DbFieldDefault.Nothing, , , , "The channel number of the outbound call."))
            ' ANI_Calling_Number and Transfer_Date are the only columns here passed False as the
            ' third argument. The string columns are sized 40.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.ANI_Calling_Number.ToString, False, GetType(String), 40, Utilities.DbFieldDefault.Nothing, , , , "The ANI received by Morale Minder from the Incoming Call, if available."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Called_Number.ToString, True, GetType(String), 40, Utilities.DbFieldDefault.Nothing, , , , "The number called when making the Morale Call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Transfer_Date.ToString, False, GetType(System.DateTime), , Utilities.DbFieldDefault.Nothing, , , , "Indicates the date and time a call has been successfully transferred to the enterprise server."))

            GetFields = m_DbFields

        End Function


        ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The list is built on the first read only, and later reads return the same
                ' instance.
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If
                DBFields = m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            Dim objIndexArgs As New BuildIndexArgs
            Dim objConstraintArgs As New BuildConstraintArgs

            ' dsNew.Tables returns Nothing for an unknown name, so this table must already be in
            ' the DataSet.
            objIndexArgs.Table = dsNew.Tables(TableName)
            objIndexArgs.SetFieldsToIndex(New String() {Me.Fn(Fields.Start_Date_and_Time)})
            ' Rows are ordered by start time in the MMCalls filegroup. The index is non-unique
            ' because two calls can share a start time.
            objIndexArgs.ClusterOption = ADOMod.ClusterType.Clustered
            objIndexArgs.FileGroup = "MMCalls"

            CreateIndexNonUnique(objIndexArgs)

            objConstraintArgs.Table = dsNew.Tables(TableName)
            objConstraintArgs.SetFieldsToIndex(New String() {Me.Fn(Fields.GUID)})
            ' The start-time index holds the clustered option, so the GUID uniqueness constraint
            ' is built Nonclustered.
            objConstraintArgs.ClusteringOption = ADOMod.ClusterType.Nonclustered

            ADOMod.CreateUNIQUEConstraint(objConstraintArgs)

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Both rule arguments pass System.Data.Rule.Cascade.
            MMLineManager.RelateToGUID(dsNew, TableName, Me.Fn(Fields.LineManagerGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes


            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.PINGuid)})

        End Sub

        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Example: Me(Fields.Called_Number) reads DBFields("Called_Number").
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property


        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString

                ' Example: Fn(Fields.GUID) gives "GUID", and Fn(Fields.GUID, True) gives TableName
                ' followed by ".GUID".
                If IncludeTableInName Then
                    strName = TableName & "." & strName
                End If

                Return strName

            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of calls currently in process."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
