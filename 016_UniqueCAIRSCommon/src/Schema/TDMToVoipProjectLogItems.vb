' Defines the per-item log table for a bulk TDM-to-VoIP number conversion. Each row records one
' number's old and new values, the chosen copy and move options, the conversion time and notes,
' and points to a session row. GetFields builds the eleven columns, and DBFields caches them in
' m_DbFields. DBFieldItem, Fn and SQLJoin resolve names through that cache. CreateTableConstraints
' makes GUID unique, and CreateForeignKeyConstraints links SessionGuid to the session table
' through TDMToVoipProjectLogSession.RelateToSessionGUID.
Namespace Schema
    Partial Public Class TDMToVoipProjectLogItems
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Reports "Switch" as its only action class, unlike the address tables.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
            Properties.ActionClass.Add("Switch")
            Return Properties
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property

        ''' <summary>
        ''' Every column passes DbFieldDefault.CustomDefault, where the Address tables give their
        ''' GUID DbFieldDefault.None. Conversion_Notes is the only entry with False as its third
        ''' argument.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.CustomDefault))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SessionGuid.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.CustomDefault))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Conversion_Status.ToString, True, GetType(System.String), 50, Utilities.DbFieldDefault.CustomDefault, , , , "Conversion status"))
            ' Old_Number and New_Number pass the same String type and 25 as their fifth argument,
            ' so both sides of a conversion are declared alike.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Old_Number.ToString, True, GetType(System.String), 25, Utilities.DbFieldDefault.CustomDefault, , , , "Number prior to conversion (tdm number)"))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.New_Number.ToString, True, GetType(System.String), 25, Utilities.DbFieldDefault.CustomDefault, , , , "Number after conversion (voip number)"))
            ' The four Boolean columns from here on hold the per-item choices: convert onto an
            ' existing VoIP number, copy facilities, copy accounting and move equipment.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Convert_To_Existing_VoIP_Number.ToString, True, GetType(System.Boolean), 0, Utilities.DbFieldDefault.CustomDefault, , , , "Determines whether number is being converted to an existing VoIP set in Cairs or not."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Copy_Facilities.ToString, True, GetType(System.Boolean), 0, Utilities.DbFieldDefault.CustomDefault, , , , "Copies existing Facility information from TDM to VoIP record."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Copy_Accounting.ToString, True, GetType(System.Boolean), 0, Utilities.DbFieldDefault.CustomDefault, , , , "Copies existing Accounting information from TDM to VoIP record."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Move_Equipment.ToString, True, GetType(System.Boolean), 0, Utilities.DbFieldDefault.CustomDefault, , , , "Moves equipment inforamtion from TDM to VoIP record."))
            ' Conversion_Time is declared as Double, so callers store a plain number in it.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Conversion_Time.ToString, True, GetType(System.Double), 0, Utilities.DbFieldDefault.CustomDefault, , , , "Item Conversion Time"))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Conversion_Notes.ToString, False, GetType(System.String), 0, Utilities.DbFieldDefault.CustomDefault, , , , "Notes on Item Conversion"))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds on the first read and afterwards hands back the same cached collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is made unique. Many rows may share a SessionGuid, one for each item
            ' logged in that session.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' SessionGuid links to the session table with Rule.None for delete and update, where
            ' BillingAccountAddressAssoc uses Rule.Cascade for its billing link.
            TDMToVoipProjectLogSession.RelateToSessionGUID(dsNew, TableName, Fn(Fields.SessionGuid, False), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks up by enum text, so TdmToVoipProjectGuid and NewTdmOrVoipNumber, which GetFields
        ''' never adds, match no column built here.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns PermName alone unless IncludeTableInName is True, which prefixes
                ' TableName and a dot.
                Dim functionReturnValue As String = Nothing
                functionReturnValue = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then functionReturnValue = TableName & "." & functionReturnValue
                Return functionReturnValue
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Builds "Table.Field<Operator>Value" with Value inserted as given, so the caller must supply
            ' any quoting.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Table storing item log information for Tdm to VoIP bulk conversion per session."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' The first eleven members map to the columns in GetFields; the last two have no DBField
        ''' in this class.
        ''' </summary>
        Public Enum Fields
            GUID
            SessionGuid
            Conversion_Status
            Old_Number
            New_Number
            Convert_To_Existing_VoIP_Number
            Copy_Facilities
            Copy_Accounting
            Move_Equipment
            Conversion_Time
            Conversion_Notes
            TdmToVoipProjectGuid
            NewTdmOrVoipNumber
        End Enum
    End Class
End Namespace
