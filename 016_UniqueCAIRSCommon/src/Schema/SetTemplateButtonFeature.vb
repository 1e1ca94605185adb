' Describes a table that links a set template, a set type virtual button and a switch feature,
' storing an instance number and Activator and Indicator flags for each link. Columns are built
' lazily into m_DbFields on the first read of DBFields. Fn, the default property and SQLJoin
' resolve those columns by enum member name. The DataSet methods add two unique constraints (one
' composite, one on GUID), foreign keys to the three linked tables and two indexes. A shared
' helper lets other tables add foreign keys to this table's GUID.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SetTemplateButtonFeature
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both sync fields go through Fn, which builds DBFields on first use; the list holds
    ''' SetTemplateGUID, then FeatureGUID.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New MetaSchemaProperties

        oProps.ActionClass.Add("SetManagement")

        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetTemplateGUID))
        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.FeatureGUID))


        Return oProps
    End Function

#Region "Table Name"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
#End Region

#Region "Define Fields"
    Dim m_DbFields As DBFieldCollection

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), ,
                                    DbFieldDefault.ncSystemGenerated, , , , Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.SetTemplateGUID.ToString, True, GetType(Guid), ,
                                    DbFieldDefault.ncMustSetYourself, , , , _
                                  "Identifies the Set Template."))

        m_DbFields.Add(New DBField(TableName, Fields.SetTypeVirtualButtonGUID.ToString, True, GetType(Guid), , _
                                            DbFieldDefault.ncMustSetYourself, , , , "Identifies the Set Type Virtual Button."))

        m_DbFields.Add(New DBField(TableName, Fields.FeatureGUID.ToString, True, GetType(Guid), , _
                                            DbFieldDefault.ncMustSetYourself, , , , "Identifies the Set Type Virtual Button Feature."))

        ' Stored as Short, so instance numbers must fall between -32768 and 32767.
        m_DbFields.Add(New DBField(TableName, Fields.Instance_Number.ToString, False, GetType(Short), , _
                                            DbFieldDefault.ncMustSetYourself, , , , "Provides the Instance Number ."))

        m_DbFields.Add(New DBField(TableName, Fields.Activator.ToString, True, GetType(Boolean), , _
                                            DbFieldDefault.ncMustSetYourself, , , , "Provides the Button Feature the ability to act as an Activator."))

        m_DbFields.Add(New DBField(TableName, Fields.Indicator.ToString, True, GetType(Boolean), , _
                                            DbFieldDefault.ncMustSetYourself, , , , "Provides the Button Feature the ability to act as an Indicator."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds all seven columns through GetFields; later reads return the cached
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Constraints, Foreign Keys and Indexing"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Rows must differ in at least one of the three linked GUIDs, so a feature appears at most
        ' once per button per template; a second row repeating all three GUIDs fails here even
        ' with a new GUID.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.SetTemplateGUID), Fn(Fields.SetTypeVirtualButtonGUID), Fn(Fields.FeatureGUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' All three foreign keys pass Rule.None for both rules, so parent changes take no automatic
    ''' action on rows here through these relationships.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'Relationship with Set Template GUID
        SetTemplate.RelateToSetTemplateGuid(dsNew, Me.TableName, Fn(Fields.SetTemplateGUID), Rule.None, Rule.None)

        'Relationship with Set Type Virtual Button GUID
        SetTypeVirtualButton.RelateToSetTypeVirtualButtonGUID(dsNew, Me.TableName, Fn(Fields.SetTypeVirtualButtonGUID), Rule.None, Rule.None)

        SwitchFeature.RelateToFeatureGUID(dsNew, Me.TableName, Fn(Fields.FeatureGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' SetTemplateGUID gets no separate index; it is the first column of the composite unique
        ' constraint.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SetTypeVirtualButtonGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.FeatureGUID))

    End Sub
#End Region

#Region "Schema Properties"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the PermName of the column registered under the member's name, prefixed with
    ''' TableName and a dot when IncludeTableInName is True.
    ''' </summary>
    Public ReadOnly Property [Fn](ByVal WhichField As SetTemplateButtonFeature.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strName As String

            strName = Me.DBFields(WhichField.ToString).PermName
            If IncludeTableInName Then
                strName = Me.TableName & "." & strName
            End If
            Return strName
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As SetTemplateButtonFeature.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value

    End Function

#End Region

#Region "Relationship Helper Functions"
    ''' <summary>
    ''' Unlike SetTemplate's helper, both rules are required; a throwaway instance supplies this
    ''' table's name and GUID column for the foreign key from the given column of p_TableToRelate.
    ''' </summary>
    Friend Shared Sub RelateToTemplateButtonFeatureGUID(ByVal p_dsNew As DataSet, _
                                  ByVal p_TableToRelate As String, _
                                  ByVal p_TemplateButtonFeatureGUIDFieldToRelate As String, _
                                  ByVal DeleteRule As System.Data.Rule, _
                                  ByVal UpdateRule As System.Data.Rule)
        Dim SetTemplateButtonFeature As New SetTemplateButtonFeature
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, SetTemplateButtonFeature.TableName, p_TemplateButtonFeatureGUIDFieldToRelate, _
                            SetTemplateButtonFeature.Fn(SetTemplateButtonFeature.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
#End Region

#Region "Schema Description"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property
#End Region
    ''' <summary>
    ''' SetTemplate has no column in GetFields; lookups use member names, so the enum order can
    ''' differ from the column order.
    ''' </summary>
    Public Enum Fields
        SetTemplateGUID
        FeatureGUID
        GUID
        SetTypeVirtualButtonGUID
        Instance_Number
        Activator
        Indicator
        SetTemplate
    End Enum
End Class
End Namespace
