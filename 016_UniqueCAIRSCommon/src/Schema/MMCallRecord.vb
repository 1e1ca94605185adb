' Defines the schema of a call record table. It combines the PINGuid and LineManagerGUID
' references and channel numbers found on active calls with an end time, total and adjusted
' seconds, and a transfer date. The Fields enum supplies the column names as its member text.
' DBFields fills the shared m_DbFields on first read. The indexer and Fn look up columns through
' that same text. CreateTableConstraints clusters on start time and makes GUID unique, and
' CreateIndexes adds a PINGuid and start-time index carrying Adjusted_Seconds. Each finds its
' table in the given DataSet by TableName.
Imports Unique.Utilities
Imports Unique.UtilityBase
Imports Unique.Meta.DBSchema


Namespace Schema

    Public Class MMCallRecord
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

            ' The "ActiveCalls" name is shared with MMActiveCall and MMCallArchive. Each call
            ' returns a new properties object.
            objProperties.ActionClass.Add("ActiveCalls")

            GetMetaProperties = objProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Each member's text is its column name, so renaming a member renames the column and the
        ''' lookups done by DBFieldItem and Fn.
        ''' </summary>
        Enum Fields
            GUID
            PINGuid
            Start_Date_and_Time
            End_Date_and_Time
            LineManagerGUID
            Inbound_Channel_Number
            Outbound_Channel_Number
            ANI_Calling_Number
            Called_Number
            Total_Seconds
            Adjusted_Seconds
            Transfer_Date
        End Enum


        Private Function GetFields() As DBFieldCollection
            Dim objField As Utilities.DBField

            ' Assigns the shared m_DbFields itself, so calling this again swaps out the collection
            ' DBFields returns.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' PINGuid passes an explicit size of 0, where the other GUID columns leave that
            ' argument out.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.PINGuid.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing, , , , _
                                           "A reference to the GUID of the PIN used to make this call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Start_Date_and_Time.ToString, True, GetType(System.DateTime), , Utilities.DbFieldDefault.Nothing, , , , _
                                           "The start date of this call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.End_Date_and_Time.ToString, True, GetType(System.DateTime), , Utilities.DbFieldDefault.Nothing, , , , _
                                           "The end date of this call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.LineManagerGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.Nothing, , , , _
                                           "Reference to the line manager that handled this call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Inbound_Channel_Number.ToString, True, GetType(Integer), , Utilities.DbFieldDefault.Nothing, , , , _
                                           "The channel number of the inbound call."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Outbound_Channel_Number.ToString, True, GetType(Integer), , Utilities.DbFieldDefault.Nothing, , , , _
                                           "The channel number of the outbound call."))
            ' ANI_Calling_Number and Transfer_Date are the only two columns passed False as the
            ' third argument. Both string columns are sized 40.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.ANI_Calling_Number.ToString, False, GetType(String), 40, Utilities.DbFieldDefault.Nothing, , , , _
                                           "The ANI received by Morale Minder from the Incoming Call, if available."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Called_Number.ToString, True, GetType(String), 40, Utilities.DbFieldDefault.Nothing, , , , _
                                           "The number called when making the Morale Call."))

            ' Total_Seconds keeps the raw duration, and Adjusted_Seconds below holds the length
            ' after adjustments, so both values are stored.
            objField = New Utilities.DBField(TableName, Fields.Total_Seconds.ToString, True, GetType(Integer), , Utilities.DbFieldDefault.Nothing, , , , _
                                           "The total seconds of the Morale Call.")

            m_DbFields.Add(objField)
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Adjusted_Seconds.ToString.ToString, True, GetType(Integer), , Utilities.DbFieldDefault.Nothing, , , , _
                               "The total seconds of the Morale Call, after any adjustments have been applied."))


            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Transfer_Date.ToString, False, GetType(System.DateTime), , Utilities.DbFieldDefault.Nothing, , , , _
                                           "Indicates the date and time a call has been successfully transferred to the enterprise server."))


            GetFields = m_DbFields

        End Function


        ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Built once on the first read, and every later read returns that same instance.
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If
                DBFields = m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Dim objIndexArgs As New ADOMod.BuildIndexArgs
            Dim objConstraintArgs As New ADOMod.BuildConstraintArgs

            ' dsNew.Tables returns Nothing for a name it lacks, so the table must already be in
            ' the DataSet.
            objIndexArgs.Table = dsNew.Tables(TableName)
            objIndexArgs.SetFieldsToIndex(New String() {Me.Fn(Fields.Start_Date_and_Time)})
            ' Clusters rows by start time in the MMCalls filegroup. It is non-unique since several
            ' calls can start at the same moment.
            objIndexArgs.ClusterOption = ADOMod.ClusterType.Clustered
            objIndexArgs.FileGroup = "MMCalls"

            CreateIndexNonUnique(objIndexArgs)

            objConstraintArgs.Table = dsNew.Tables(TableName)
            objConstraintArgs.SetFieldsToIndex(New String() {Me.Fn(Fields.GUID)})
            ' The start-time index holds the clustered option, so the GUID uniqueness constraint
            ' is Nonclustered.
            objConstraintArgs.ClusteringOption = ADOMod.ClusterType.Nonclustered

            ADOMod.CreateUNIQUEConstraint(objConstraintArgs)
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Dim objIndexArgs As New ADOMod.BuildIndexArgs

            ' The key is PINGuid first, then Start_Date_and_Time, which fits lookups for one PIN
            ' over a time range. Adjusted_Seconds rides along as an included field, so such a
            ' lookup can read it from the index alone.
            objIndexArgs.SetFieldsToIndex(New String() {Fn(Fields.PINGuid), Fn(Fields.Start_Date_and_Time)})
            objIndexArgs.Table = dsNew.Tables(TableName)
            objIndexArgs.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Adjusted_Seconds)})
            CreateIndexNonUnique(objIndexArgs)

        End Sub

        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Example: Me(Fields.Transfer_Date) reads DBFields("Transfer_Date").
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property


        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString

                ' Example: Fn(Fields.PINGuid) gives "PINGuid", and with True it gives TableName
                ' followed by ".PINGuid".
                If IncludeTableInName Then
                    strName = TableName & "." & strName
                End If

                Return strName

            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                ' Returns the same text as MMCallArchive.Description, so the two tables can't be
                ' told apart by it.
                Return "PIN data for Morale Minder Enterprise Calls"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Always True. MMActiveCall and MMCallArchive return True as well.
                Return True
            End Get
        End Property
    End Class

End Namespace
