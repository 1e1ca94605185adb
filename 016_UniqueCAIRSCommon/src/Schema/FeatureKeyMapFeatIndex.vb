' Defines the feature key index table, where each row ties a feature key map, a button number and
' a switch feature together with flags and feature code links. Rows refer to FeatureKeyMap through
' FkmGUID and to SwitchFeature through FeatureGUID. Those links exist both as field relationships
' in GetFields and as DataSet foreign keys in CreateForeignKeyConstraints. FeatureKeyMapDataSync
' reads DBFields from a fresh instance of this class to lay out its comparison columns, so the
' field list here also shapes that table. As in the sibling classes, every member that names a
' column resolves it through the lazily built DBFields.
Namespace Schema
    Partial Public Class FeatureKeyMapFeatIndex
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' FkmGUID and Button_Number are listed as needed by the switch sync. They are also the two
        ''' columns CreateIndexes indexes.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("SetManagement")
            GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.FkmGUID))
            GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Button_Number))
        End Function


#Region "DB Schema Definition"

        ''' <summary>
        ''' Each member needs a field added in GetFields under its name for Fn and DBFieldItem to
        ''' resolve it. Column order comes from the Add calls, not from this enum.
        ''' </summary>
        Public Enum Fields
            GUID
            FkmGUID
            Button_Number
            Button_Type
            FeatureGUID
            Activator
            Indicator
            Group_Number
            Ignore_On_Install
            Addon_Number
            SoftwareLoadGUID
            AudioFeedback
            FeatureChangeType
            FeatureIndex
            FeatureIndexGroupGUID
            IsFree
            KeyNumDBID
            OpticalFeedback
            ServiceActive
            SwitchFeatureCodeGUID
            SwitchFeatureCodeMapGUID
            SwitchSoftwareFeatureGUID
        End Enum


        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Per-instance cache, Nothing until DBFields first builds it.
        ''' </summary>
        Dim m_DbFields As Utilities.DBFieldCollection

        ''' <summary>
        ''' Adds 22 fields, one per enum member and in enum order. FeatureKeyMapDataSync copies each
        ''' one twice, so adding, removing or retyping a field here changes that table as well.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.UniqueID,,,,,,,,,))
            ' FkmGUID carries FeatureKeyMap.GUIDRelationShip, so it refers to a map row by GUID,
            ' with Feature_Key_Map as the listed column.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.FkmGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Required, FeatureKeyMap.GUIDRelationShip,,, "", False,,,,))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Button_Number.ToString, True, GetType(System.Int16), 0, Utilities.DbFieldDefault.Required,,,, "", False,,,,))

            ' Built separately so the button type dropdown from SetTypeButton can be attached
            ' before the field is added. Unlike FkmGUID and Button_Number it uses DefaultValue
            ' rather than Required.
            Dim NewField As New Utilities.DBField(TableName, Fields.Button_Type.ToString, True,
                                                  GetType(System.Byte), 0, Utilities.DbFieldDefault.DefaultValue,,,, "")

            NewField.DropdownManager = SetTypeButton.DropdownManagerForButtonType()
            m_DbFields.Add(NewField)

            ' FeatureGUID carries SwitchFeature's relationship, matching the foreign key that
            ' CreateForeignKeyConstraints makes.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.FeatureGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Required, SwitchFeature.GUIDRelationship,,, "", False,,,,))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Activator.ToString, False, GetType(Boolean), 0, Utilities.DbFieldDefault.Required,,,, "", False,,,,))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Indicator.ToString, False, GetType(Boolean), 0, Utilities.DbFieldDefault.Required,,,, "", False,,,,))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Group_Number.ToString, False, GetType(System.Byte), 0, Utilities.DbFieldDefault.Required,,,, "", False,,,,))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Ignore_On_Install.ToString, True, GetType(System.Boolean), 0, Utilities.DbFieldDefault.DefaultValue,,,, "", False,,,,))
            ' Addon_Number uses DefaultValue, like Button_Type and Ignore_On_Install. Activator,
            ' Indicator and Group_Number are Required.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Addon_Number.ToString, False, GetType(System.Byte), 0, Utilities.DbFieldDefault.DefaultValue,,,, "Tracks if feature exists on an addon.", False,,,,))
            ' The software load the mapping belongs to; the switch sync matches mappings by it.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SoftwareLoadGUID.ToString, False, GetType(System.Guid), 0, ,,,, "The software load of the feature key mapping.", False,,,,))
            ' From here on the fields pass no default value, and none of them passes a length
            ' except FeatureIndex with 50. Those arguments are left to the DBField constructor.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.AudioFeedback.ToString, False, GetType(Byte), , , , , , "The audio feedback of the key."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.FeatureChangeType.ToString, False, GetType(Byte), , , , , , "The feature change type of the key."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.FeatureIndex.ToString, False, GetType(String), 50, , , , , "The feature index of the key."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.FeatureIndexGroupGUID.ToString, False, GetType(Guid), , , , , , "The feature index group of the key."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.IsFree.ToString, False, GetType(Boolean), , , , , , "Whether the feature is free of charge."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.KeyNumDBID.ToString, False, GetType(Integer), , , , , , "The key number record ID."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.OpticalFeedback.ToString, False, GetType(Byte), , , , , , "The optical feedback of the key."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.ServiceActive.ToString, False, GetType(Boolean), , , , , , "Whether the service of the key is active."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchFeatureCodeGUID.ToString, False, GetType(Guid), , , , , , "The switch feature code of the key."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchFeatureCodeMapGUID.ToString, False, GetType(Guid), , , , , , "The switch feature code map of the key."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchSoftwareFeatureGUID.ToString, False, GetType(Guid), , , , , , "The switch software feature of the key."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Returns a Collection of our DB fields
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The first read builds the 22 fields, and later reads on this instance return the
                ' same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only unique constraint, so nothing here stops two rows from sharing a
            ' map and a button number.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' dsNew must already hold the FeatureKeyMap and SwitchFeature tables. RelateToFKMGuid
            ' is called with its default rules, Data.Rule.None for both delete and update.
            FeatureKeyMap.RelateToFKMGuid(dsNew, TableName, Fn(Fields.FkmGUID))
            SwitchFeature.RelateToFeatureGUID(dsNew, TableName, Fn(Fields.FeatureGUID))
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' These are two separate single-column indexes, not one index over map and button
            ' together.
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.FkmGUID)})
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.Button_Number)})
        End Sub

        ''' <summary>
        ''' Our local PERM instance (1 for each server). For use against DBField items in the DBFields collection.
        ''' </summary>
        ''' <remarks>
        ''' As with all our tables, we make a single instance of the table PERM
        ''' object for each server that we access. This instance is to be used 
        ''' to define the fields that we want to access. 
        ''' </remarks>
        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.Button_Number) returns that field's PermName, and
        ''' Fn(Fields.Button_Number, True) prefixes it with TableName and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            <System.Diagnostics.DebuggerHidden()>
            Get
                Dim fname As String = Me(WhichField).PermName
                If IncludeTableInName Then fname = Me.TableName & "." & fname
                Return fname
            End Get
        End Property

        ''' <summary>
        ''' Join our table to another on the given field name 
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator"></param>
        ''' <param name="Value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields,
                                ByVal [Operator] As String,
                                ByVal Value As String) As String
            ' Value is appended exactly as passed, with no quoting. For example,
            ' SQLJoin(Fields.FkmGUID, "=", "X.GUID") yields Fn(Fields.FkmGUID, True) & "=X.GUID".
            Return _
                Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Table description
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Description As String
            Get
                Description = ""
            End Get
        End Property
#End Region
    End Class

End Namespace
