Imports Unique.Utilities
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Unique.Meta.DBSchema
Imports Unique.CoreBase.Root.DAOCore
Imports System.Data.Common

Namespace Schema

    '*********************************************************************************************
    ''' <summary>
    ''' This class is an instance of a database table : tblWorkOrderLogTime. This schema table provides a
    ''' description of a work log time information for each user and work center. 
    ''' </summary>
    ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Class" /></remarks>
    Partial Public Class WorkOrderLogTime
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Only the action class is set; this table declares no display field and no custom
        ''' relationship.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim schemaProperties As New Meta.DBSchema.MetaSchemaProperties
            schemaProperties.ActionClass.Add("WorkOrder")
            Return schemaProperties
        End Function

#Region "Public Enumerations"

        '*********************************************************************************************
        ''' <summary>
        ''' All of the fields in WorkOrderLogTime.  
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Fields
            ''' <summary>
            ''' INVALID_FIELD takes value 0, so a default Fields value never names a real column.
            ''' XmlIgnore keeps it out of XML serialization.
            ''' </summary>
            <XmlIgnore()> INVALID_FIELD
            GUID
            WorkOrderGUID
            ''' <summary>
            ''' The field uses WorkCenterAssocDropdown, so choices are limited to the work centers
            ''' of the current order. Its foreign key cascades, so deleting a WorkCenter row deletes
            ''' its log rows on every order.
            ''' </summary>
            WorkCenterGUID
            UserGUID
            ''' <summary>
            ''' Description is not nullable and holds at most 1000 characters.
            ''' </summary>
            Description
            ''' <summary>
            ''' Hours are a fraction of an hour, not hours and minutes. For example, 1 hour 30
            ''' minutes is stored as 1.5.
            ''' </summary>
            Hours_Worked
            ''' <summary>
            ''' Date_Added defaults to the current date when no value is given.
            ''' </summary>
            Date_Added
        End Enum

#End Region

#Region "Class Properties And Methods"

        '*********************************************************************************************
        ''' <summary>
        ''' The Table name for the WorkOrderLogTime() class.  
        ''' </summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Auto-Property" /></remarks>
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        '*********************************************************************************************
        ''' <summary>
        ''' This is the table we use for tblWorkOrderLogTime.  
        ''' </summary>
        ''' <remarks></remarks>
        Private Function GetFields() As DBFieldCollection
            ' Builds a new collection and also stores it in m_DbFields. DBFields calls this only
            ' while the cache is empty.
            m_DbFields = New DBFieldCollection

            ' ------------------------------------------------------------------------------------------------------
            ' DBField objects for each field in the table.  
            '  * TableName                    - the name of the table.
            '  * FieldName                    - the name of the field in the table.
            '  * IsNullable                   - true if the field is nullable.
            '  * DotNetDataType               - the system.type of the values in the field.
            '  * MaxLength                    - for strings, the maximum length.
            '  * DefaultValue                 - we might need a default value.
            '  * SchemaRelationship           - the relationship object for the field (if needed).
            '  * RelationshipFriendlyName     - this will be displayed to the user as a column name.
            ' ------------------------------------------------------------------------------------------------------

            ' Unique Identifier
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault))

            'GUID OF THE TABLE WorkOrderMain
            m_DbFields.Add(New DBField(TableName, Fields.WorkOrderGUID.ToString, _
                      True, GetType(Guid), , , , , , "GUID of the WorkOrderMain Table"))

            'GUID OF THE TABLE WorkCenter
            m_DbFields.Add(New DBField(TableName, Fields.WorkCenterGUID.ToString, _
                      True, GetType(Guid), , , WorkCenter.GUIDRelationship, , , "GUID of the WorkCenter Table", , _
                                       New WorkCenterAssocDropdown, True))

            'GUID OF THE TABLE UserLookup
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, _
                                       True, GetType(Guid), , , _
                                       UserLookup.GUIDRelationship(Nothing), , , "GUID of the User_Main Table"))

            ' Description
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 1000))

            ' Hours_Worked
            m_DbFields.Add(New DBField(TableName, Fields.Hours_Worked.ToString, True, GetType(Double), _
                       , DbFieldDefault.EmptyStringWhenReading _
                       , , , , "Hours worked as decimal fraction"))

            ' Date_Added
            m_DbFields.Add(New DBField(TableName, Fields.Date_Added.ToString, _
              True, GetType(DateTime), , DbFieldDefault.CurrentDate))

            Return m_DbFields
        End Function
        Private m_DbFields As DBFieldCollection

        '*********************************************************************************************
        ''' <summary> Provides access to the DBField objects in the table. </summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Auto-Property" /></remarks>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property


        '*********************************************************************************************
        ''' <summary>Creates constraints for the table.
        '''  </summary>
        '''  <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' UNIQUE constraint needed
            CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                     New String() {Fn(Fields.GUID)})

        End Sub
        '*********************************************************************************************
        ''' <summary>Creates the table's foreign key constraints.
        '''  </summary>
        '''  <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Create Foreign Key constraints for all of these items to 
            ' WorkOrderMain (when the parent is deleted, delete the contents)
            WorkOrderMain.RelateToOrderGUID(dsNew, TableName, _
              Fn(Fields.WorkOrderGUID), _
               Data.Rule.Cascade, _
               Data.Rule.Cascade _
               )


            ' Create Foreign Key constraints for all of these items to 
            ' WorkCenter (when the parent is deleted, delete the contents)
            WorkCenter.RelateToWorkCenterGUID(dsNew, TableName, _
              Fn(Fields.WorkCenterGUID), _
               Data.Rule.Cascade, _
               Data.Rule.Cascade _
               )

        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        '*********************************************************************************************
        ''' <summary> Provides access to the DBField objects in the table. </summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Auto-Property" /></remarks>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        '*********************************************************************************************
        ''' <summary>Returns the formatted integer version of the field name in the 
        ''' table, optionally including the table name.  </summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
              Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The name comes from the DBField's PermName, not the enum member, so the first
                ' call builds the field collection. For example, Fn(Fields.Hours_Worked, True)
                ' gives TableName & "." & that field's PermName.
                Dim s As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, _
                   ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended verbatim after Operator, so the caller must supply it already quoted or
            ' parameterized.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Work Order Log Table. Shows the number of hours a user has worked on a particular work center of the work order"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Supplies the WorkCenterGUID dropdown: only the work centers associated with one order,
        ''' labelled with their time frame.
        ''' </summary>
        Private Class WorkCenterAssocDropdown
            Inherits DropdownManagerSchemaClass

            Public Sub New()
                MyBase.New()
                ' Set so this manager reports a custom dropdown, which CustomDropdown below
                ' supplies.
                m_hasCustomDropdown = True
            End Sub

            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
                Dim theModelState As ModelState = dropArgs.ModelState
                ' The "GUID" entry of the model state is taken as the order's GUID. If it names no
                ' order, the query matches no rows and the list is empty.
                Dim parentOrderGuid As Guid = GuidHelper.ObjectToGuid(theModelState.HashTable("GUID"))
                Return CreateWorkCenterDropdownForOrder(parentOrderGuid)
            End Function

            ' guid here is the OrderGUID
            Private Function CreateWorkCenterDropdownForOrder(ByVal orderGuid As Guid) As DataTable
                Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
                Dim wa As New WorkOrderWorkCenterAssoc
                Dim wc As New WorkCenter

                Dim lstSelect As New List(Of DAODataCommand.ISelectField)
                ' The first column is the WorkCenter GUID stored in the field. The second column,
                ' aliased DataVALUE, is the label.
                lstSelect.Add(DAODataCommand.SelectField.CreateWithTable( _
                  wc.TableName, wc.Fn(WorkCenter.Fields.GUID), SQLAggregateFunction.None))

                'concatenate name and time frame, e.g. QA (30)
                Dim dataValueBuilder As New Text.StringBuilder
                dataValueBuilder.Append(wc.Fn(WorkCenter.Fields.Work_Center_Name, True))
                dataValueBuilder.Append(" + ' (' + CAST(")
                dataValueBuilder.Append(wa.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame, True))
                ' The cast allows three characters, so Time_Frame values from 0 to 999 display in
                ' full. For example, name QA with time frame 30 gives "QA (30)".
                dataValueBuilder.Append(" AS NVarChar(3)) + ')'")
                lstSelect.Add(DAODataCommand.SelectField.Create( _
                   dataValueBuilder.ToString(), "DataVALUE", SQLAggregateFunction.None))

                Dim builder As ICommandBuilder = daoManager.CreateCommandBuilder()
                builder.AddSelectClause()
                builder.AddFieldsForSelectClause(lstSelect)
                builder.AddFromClause()
                ' The inner join keeps only work centers associated with this order. A work center
                ' linked to the order twice appears twice.
                builder.AddInnerJoin(wa.TableName, wa.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID), _
                                      wc.TableName, wc.Fn(WorkCenter.Fields.GUID), True, Nothing, False)
                builder.AddWhereClause()
                builder.AddSQLExpression( _
                  wa.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID, True), "=", orderGuid, DbType.Guid)
                builder.AddAndClause()
                ' Stops flagged Optional_Stop are left out. This column is not table-qualified,
                ' unlike the OrderGUID test above.
                builder.AddSQLExpression(wa.Fn(WorkOrderWorkCenterAssoc.Fields.Optional_Stop), _
                                         "=", False, DbType.Boolean)

                'sort list by Time_Frame, and PositionInTimeFrame
                Dim lstSortOrder As New List(Of DAODataCommand.SortItem)
                ' Sorting by Time_Frame and then PositionInTimeFrame lists the centers in the
                ' order's sequence of stops.
                lstSortOrder.Add( _
                  New DAODataCommand.SortItem(wa.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame, True)))
                lstSortOrder.Add( _
                  New DAODataCommand.SortItem(wa.Fn(WorkOrderWorkCenterAssoc.Fields.PositionInTimeFrame, True)))
                builder.AddOrderByFromSortList(lstSortOrder)
                ' The Using block disposes the command even though Return exits from inside it.
                Using cmd As DbCommand = builder.BuildDbCommand(True)
                    Return daoManager.FillManager.FillDataTable(cmd, wa.TableName, False, False)
                End Using
            End Function
        End Class

    End Class

End Namespace
