Imports Unique.Utilities

Namespace Schema
    ''' <summary>
    ''' Table of line class codes per switch. Each code is bound to a class of service and a class
    ''' of restriction on the same switch, plus a set name.
    ''' </summary>
    Public Class SwitchLineClassCode
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Constants"
        Public Const TblName As String = "Switch_Line_Class_Code"
#End Region

#Region "Schema Implementation"
        ''' <summary>
        ''' Defines the meta-data repository relationships between the FNs on this table and other FNs specifically identifying 'User' actions that cause database updates. </summary>
        ''' <returns>Returns the Meta properties defined for the table fields; otherwise, an empty meta-data collection.</returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMP As New Unique.Meta.DBSchema.MetaSchemaProperties
            ' Specify fields for meta data
            oMP.ActionClass.Add("Switch")
            Return oMP
        End Function

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' If m_DbFields is nothing then it hasn't been instantiated yet.  Build the fields when the property is first needed
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Every column, including ClassOfServiceGUID, ClassOfRestrictionGUID and Set_Name, is
        ''' passed True as the third argument, so all six are marked the way the required fields of
        ''' the other tables are.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ' Fields as defined in Lucent documentation - January 2003

            m_DbFields.Add(New DBField(TableName, SwitchLineClassCode.Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.RealZero))
            m_DbFields.Add(New DBField(TableName, SwitchLineClassCode.Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.RealZero, Switch.GUIDRelationship(Nothing), , , "Identifies the Switch."))
            ' Line class code, limited to 10 characters. It is keyed together with SwitchGUID in
            ' CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, SwitchLineClassCode.Fields.Line_Class_Code.ToString, True, GetType(String), 10, DbFieldDefault.RealZero, , , , ""))
            m_DbFields.Add(New DBField(TableName, SwitchLineClassCode.Fields.ClassOfServiceGUID.ToString, True, GetType(Guid), , DbFieldDefault.RealZero, SwitchClassOfService.GUIDRelationship(""), Nothing, , ""))
            ' The display relationship comes from SwitchClassOfRestriction, so a chosen
            ' restriction class shows its code and NameGuid.
            m_DbFields.Add(New DBField(TableName, SwitchLineClassCode.Fields.ClassOfRestrictionGUID.ToString, True, GetType(Guid), , DbFieldDefault.RealZero, SwitchClassOfRestriction.GUIDRelationship(""), Nothing, , ""))

            ' Set name, limited to 15 characters.
            m_DbFields.Add(New DBField(TableName, SwitchLineClassCode.Fields.Set_Name.ToString, True, GetType(String), 15, DbFieldDefault.RealZero, , , , ""))

            Return m_DbFields
        End Function

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Add a constraint to make a unique field
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(SwitchLineClassCode.Fields.GUID))
            ' The second call keys on SwitchGUID together with Line_Class_Code, so a code is tied
            ' to one row within a switch.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(SwitchLineClassCode.Fields.SwitchGUID), Me.Fn(SwitchLineClassCode.Fields.Line_Class_Code))
        End Sub

        ''' <summary>
        ''' The switch link uses Rule.None here, unlike the cascading link on
        ''' Switch_Class_Of_Restriction. Deleting a switch does not cascade to line class codes
        ''' through this link.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Add the required relationships for the data columns in this table
            Switch.RelateToGroupGUID(dsNew, TableName, Me.Fn(SwitchLineClassCode.Fields.SwitchGUID), Rule.None, Rule.None)
            'SwitchGUID is enough information from this table to link to the Set, with the assumption that sets are in chronological order based on SwitchGUID
            SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Me.Fn(SwitchLineClassCode.Fields.ClassOfServiceGUID), Fn(SwitchLineClassCode.Fields.SwitchGUID),
                                                 Rule.None, Rule.None)
            ' Two-column link on (ClassOfRestrictionGUID, SwitchGUID). The chosen restriction
            ' class must have the same SwitchGUID as this row. This depends on the composite
            ' unique key created in SwitchClassOfRestriction.CreateTableConstraints.
            SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Me.Fn(SwitchLineClassCode.Fields.ClassOfRestrictionGUID), Fn(SwitchLineClassCode.Fields.SwitchGUID),
                                                 Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Sets the indexes for the table columns
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks></remarks>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Create indexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(SwitchLineClassCode.Fields.ClassOfServiceGUID), Me.Fn(SwitchLineClassCode.Fields.SwitchGUID))
            ' Each index pairs a link column with SwitchGUID, matching the two-column foreign keys
            ' above.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(SwitchLineClassCode.Fields.ClassOfRestrictionGUID), Me.Fn(SwitchLineClassCode.Fields.SwitchGUID))
        End Sub

#End Region
#Region "Field Definitions"

        ''' <summary>
        ''' Links the LCCGuid field from another table to the GUID field in this table indicating that a certain LineClass has a specific COSGUID, CORGuid, and Set_Name.
        ''' </summary>
        ''' <param name="p_dsNew"></param>
        ''' <param name="p_TableToRelate">The FN for the original table having the GUID column</param>
        ''' <param name="p_FieldToRelate">The FN for the GUID column of the original table</param>
        ''' <remarks>This relationship will cascade delete any related rows if the related EFD in this table gets deleted.</remarks>
        Friend Shared Sub RelateToLCCGuid(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String,
                                          Optional ByVal DeleteRule As Data.Rule = Rule.None, Optional ByVal UpdateRule As Data.Rule = Rule.None)
            ' Links on GUID alone. Both rules default to Rule.None.
            Dim x As New SwitchLineClassCode
            ADOMod.CreateForeignKey(p_dsNew,
                                    p_TableToRelate, x.TableName,
                                    p_FieldToRelate, x.Fn(SwitchLineClassCode.Fields.GUID),
                                    DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Creates a relationship object for the GUID field of this table
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function GUIDRelationship(Optional ByVal customFieldName As String = "") As DBField.SchemaRelationship
            ' Shows Line_Class_Code for a GUID. An empty customFieldName keeps the generic field
            ' name.
            Dim s As New SwitchLineClassCode
            Dim rel As New DBField.SchemaRelationship(s, SwitchLineClassCode.Fields.GUID.ToString,
                                                      {SwitchLineClassCode.Fields.Line_Class_Code.ToString})
            If customFieldName <> "" Then rel.CustomTranslatedFieldName = customFieldName
            Return rel
        End Function
        ''' <summary>
        ''' This ENUM provides a unique identifier for each column in the table.  Add new columns as additional
        ''' ENUM values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Fields
            ''' <summary>
            ''' DBFieldItem resolves columns by member name through ToString, so renaming a member
            ''' changes the column it finds.
            ''' </summary>
            GUID
            SwitchGUID
            ''' <summary>
            ''' Length: 1-5 Rules: 
            ''' a numeric class of service from one to five characters long
            ''' pre-assigned, named, and predefined character set (UAC, DLC, or EAL2) *
            ''' NOTE: However, Lucent's information said 2 chars but asons say 5 from their configuration
            ''' </summary>
            ''' <remarks></remarks>
            Line_Class_Code
            ClassOfServiceGUID
            ClassOfRestrictionGUID
            ''' <summary>
            ''' length=4.  Allows for pre-defined--named and managed--subsets of characters. 
            ''' UAC
            ''' UAC expands the commonly used "UAC" character set to make the newer UAC2 character set 
            ''' and DLC allows for 10-digit and 12-digit EAL lines.
            ''' DLC
            ''' EAL allows for 10-digit and 12-digit EAL lines
            ''' EAL2
            ''' </summary>
            ''' <remarks></remarks>
            Set_Name
        End Enum
        <System.Runtime.CompilerServices.IndexerName("DBFieldItem")> _
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>Returns the PermName of the requested field</summary>
        ''' <param name="WhichField">Specifies which field name to return (E.G. Line_Number)</param>
        ''' <param name="IncludeTableInName">Default=False, specify = True to have the table name and a period included on the beginning of return value</param>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.Set_Name, True) returns "Switch_Line_Class_Code." followed by
                ' that field's PermName.
                Dim w As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    'Add the Table Name and a period to the front of the field name
                    w = Me.TableName & "." & w
                End If
                Return w
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Indicates the appropriate level of protection for this data table
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SwitchLineClassCode.TblName
            End Get
        End Property
#End Region

    End Class


End Namespace
