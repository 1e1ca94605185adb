Option Explicit On
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
    ''' <summary>
    ''' Schema for the CALTETIXProfile table. Each row is a calling profile held under one switch. A
    ''' profile name may repeat across switches but not within one switch.
    ''' </summary>
    Public Class CALTETIXProfile
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "TABLE DEFINITION"
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            'If any metadata properties are different from the default properties, then put those specific properties in the function below.
            Dim cSchemaProps As New DBSchema.MetaSchemaProperties
            ' Unlike CALTETIXRealmOrDomain and CALTETIXSwitchLineParameter, this table lists itself as an
            ' action class, as well as CALTETIXDevice and CALTETIXStation.
            cSchemaProps.ActionClass.Add(TblName)
            cSchemaProps.ActionClass.Add("CALTETIXDevice")
            cSchemaProps.ActionClass.Add("CALTETIXStation")

            cSchemaProps.SwitchSyncProps.Included = True
            '-----------------------------------------------------------------------------------------------------------
            '   We have two fields that need to be synced in the base table to account for previously synced records.
            '-----------------------------------------------------------------------------------------------------------
            cSchemaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CALTETIXProfile.Fields.CALTETIX_Profile_Name))
            ' These are the same two columns as the composite unique constraint in
            ' CreateTableConstraints. That lets a previously synced row be identified by its
            ' switch and name.
            cSchemaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CALTETIXProfile.Fields.SwitchGUID))

            Return cSchemaProps
        End Function
        Const TblName As String = "CALTETIXProfile"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ' field name constants
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' ------------ Config Settings --------------------------------
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , Switch.GUIDRelationship, , , _
               "Relates to the cairs.net switch record that this data was synced under."))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Name.ToString, False, GetType(String), 200))
            ' Stored as an Integer. The dropdown maps ProfileType members to those integers, so
            ' renumbering that enum changes the meaning of rows already stored.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Type.ToString, True, GetType(Integer), , _
                                       , , , , , , New DBField.EnumDropdownManagerClass(Of SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.ProfileType)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Calls_Allowed.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Outside_Calls_Allowed.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Outside_Forward_Allowed.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Max_Number_Active_Calls.ToString, True, GetType(Integer)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Call_Waiting.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Enable_CWCID.ToString, True, GetType(Boolean)))
            ' Uses the same integer storage as CALTETIX_Profile_Type, backed here by PrecedenceLevel.
            ' Existing rows depend on that enum's numeric values staying fixed.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Max_Precedence.ToString, True, GetType(Integer), , _
                                       , , , , , , _
                                       New DBField.EnumDropdownManagerClass(Of SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.PrecedenceLevel)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Preemptable.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_DID_Caller_ID.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Hold_Preempted_Calls.ToString, True, GetType(Boolean)))
            ' This is an Integer like the enum columns, but it has no dropdown manager. Nothing at
            ' this layer ties it to a named set of values.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Monitor_Call_Details.ToString, True, GetType(Integer)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Video_Allowed.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Conf_Control_Allowed.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Receive_Intercom_Calls.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Record_Allowed.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Playback_Allowed.ToString, True, GetType(Boolean)))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Profile_Provide_Recording_Indication.ToString, True, GetType(Boolean)))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built once per instance on first access, and later calls
                ' return the same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Private m_DbFields As DBFieldCollection


        'A table can have multiple fields that are marked as unique.
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CALTETIXProfile.Fields.GUID)})
            ' This is a composite key, so a name is unique per switch. Two switches can each hold
            ' a profile named "Default", but one switch cannot hold that name twice.
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CALTETIXProfile.Fields.SwitchGUID), Fn(CALTETIXProfile.Fields.CALTETIX_Profile_Name)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None is used for both delete and update, so removing a switch does not cascade
            ' into its profiles. CALTETIXSwitchLineParameter uses Cascade instead. Under the
            ' delete-rule note, orphans left this way are treated as errors.
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(CALTETIXProfile.Fields.SwitchGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ' Fields
        Enum Fields
            ''' <summary>
            ''' Each member's name is used verbatim as its column name through ToString. Renaming a
            ''' member renames the column, and Fn, DBFieldItem and the constraints follow it.
            ''' </summary>
            GUID
            SwitchGUID
            ' -- Config Settings --
            CALTETIX_Profile_Name
            CALTETIX_Profile_Type
            CALTETIX_Profile_Calls_Allowed
            CALTETIX_Profile_Outside_Calls_Allowed
            CALTETIX_Profile_Outside_Forward_Allowed
            CALTETIX_Profile_Max_Number_Active_Calls
            CALTETIX_Profile_Call_Waiting
            CALTETIX_Profile_Enable_CWCID
            CALTETIX_Profile_Max_Precedence
            CALTETIX_Profile_Preemptable
            CALTETIX_Profile_DID_Caller_ID
            CALTETIX_Profile_Hold_Preempted_Calls
            CALTETIX_Profile_Monitor_Call_Details
            CALTETIX_Profile_Video_Allowed
            CALTETIX_Profile_Conf_Control_Allowed
            CALTETIX_Profile_Receive_Intercom_Calls
            CALTETIX_Profile_Record_Allowed
            CALTETIX_Profile_Playback_Allowed
            CALTETIX_Profile_Provide_Recording_Indication
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        ' add table name to specified field
        Public ReadOnly Property Fn(ByVal WhichField As CALTETIXProfile.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.SwitchGUID) gives "SwitchGUID", and Fn(Fields.SwitchGUID,
                ' True) gives "CALTETIXProfile.SwitchGUID".
                Dim ReturnString As String = WhichField.ToString
                If IncludeTableInName = True Then
                    ReturnString = Me.TableName + "." + ReturnString
                End If

                Return ReturnString
            End Get
        End Property

#End Region

        '------------------------------------------------------------------------------------------------------------------
        '   Description
        '------------------------------------------------------------------------------------------------------------------
        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        '------------------------------------------------------------------------------------------------------------------
        '   Create a DB relationship based on the GUID. e.g. "CableGuid for some table"
        '------------------------------------------------------------------------------------------------------------------
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' A new instance is created only to read TableName and Fn. The named column of the
            ' other table becomes a foreign key to CALTETIXProfile.GUID, under the caller's delete and
            ' update rules.
            Dim MySchemaObj As New CALTETIXProfile
            CreateForeignKey(p_dsNew, p_TableToRelate, MySchemaObj.TableName, p_GUIDFieldToRelate, MySchemaObj.Fn(CALTETIXProfile.Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        '------------------------------------------------------------------------------------------------------------------
        '   Create a SchemaRelationship
        '------------------------------------------------------------------------------------------------------------------
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim MySchemaObj As New CALTETIXProfile
            ' The relationship is keyed on GUID and lists CALTETIX_Profile_Name with it.
            Return New DBField.SchemaRelationship(MySchemaObj, Fields.GUID.ToString, New String() {Fields.CALTETIX_Profile_Name.ToString})
        End Function

    End Class
End Namespace
