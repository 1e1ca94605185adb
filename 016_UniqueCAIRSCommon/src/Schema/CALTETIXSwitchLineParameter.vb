Option Explicit On
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
    Partial Public Class CALTETIXSwitchLineParameter
        Inherits CALTETIXLineParameterBase
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "TABLE DEFINITION"
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            'If any metadata properties are different from the default properties, then put those specific properties in the function below.
            Dim cSchemaProps As New DBSchema.MetaSchemaProperties
            ' SwitchSyncProps is left at its default here, whereas CALTETIXProfile and CALTETIXRealmOrDomain
            ' set Included to True.
            cSchemaProps.ActionClass.Add("CALTETIXDevice")
            cSchemaProps.ActionClass.Add("CALTETIXStation")
            Return cSchemaProps
        End Function
        Const TblName As String = "CALTETIXSwitchLineParameter"
        ''' <summary>
        ''' Overrides the base property, so code in CALTETIXLineParameterBase that reads TableName gets
        ''' this table's name.
        ''' </summary>
        Public Overrides ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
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
               "Relates to the CALTETIX switch that these line parameters are related to."))
            ' This runs after m_DbFields is created and the two key columns are added. The
            ' remaining line-parameter columns come from CALTETIXLineParameterBase.
            GetFieldsBase()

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


        'A table can have multiple fields that are marked as unique.
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CALTETIXSwitchLineParameter.Fields.GUID)})
            ' This is unique on SwitchGUID alone, so there is at most one row of default line
            ' parameters per switch.
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CALTETIXSwitchLineParameter.Fields.SwitchGUID)})
        End Sub

        'Note: One should be careful about filling out Delete and Update Rules.
        'A General Rule should be:
        '1. If you are 100% certain you want the record to be gone when the parent field is gone, With no exceptions, then you can set the delete rule to Cascade.
        '2. If you need to know that a record was Orphaned, indicating an Error or Tracking the lifetime of a record, then set the delete rule to None. 
        '   You should also Address Orphaned Records on a regular basis by Adding a FrameworkAuditor Test.
        '3. In the event that a record should be left the same, and that the null condition is not satisfactory with respect to how the framework works,
        '   use SetDefault or SetNull. Use these at your own risk though, as these are rarely required. 
        '
        'An important consequence of #2 is that it boils down to a logical decision. 
        'If you delete a parent record, and you expect that the relationship will be Null in the 
        'children that are orphaned, then use SetNull. On the other hand if it would considered an 
        'Error to delete a Parent when children exist, then use "None". 
        '
        'In almost every case, the Locator modules will assist you in Blocking deletes when it is 
        'Wrong to delete a Parent, and when used with a Locator, the action "None" implies that 
        'orphaned records are an error, and the Auditor, who runs Daily, should check for Orphans, 
        'and Report them. 
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade is used on delete and update. Removing a switch removes its defaults with
            ' it, and a changed switch GUID is carried into this row. CALTETIXProfile uses None for the
            ' same link.
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(CALTETIXSwitchLineParameter.Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ' Fields
        Enum Fields
            ''' <summary>
            ''' Only the key columns are listed here. Fn and DBFieldItem cannot name the columns
            ''' from GetFieldsBase by enum.
            ''' </summary>
            GUID
            SwitchGUID
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        ' add table name to specified field
        Public ReadOnly Property Fn(ByVal WhichField As CALTETIXSwitchLineParameter.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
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
                Return "Provides default values for line parameters at the switch level.  If parameters are not specified for an individual station, they will default to these values."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class
End Namespace
