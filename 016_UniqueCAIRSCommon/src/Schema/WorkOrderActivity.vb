Imports Unique.Utilities
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Unique.Meta.DBSchema

Namespace Schema

    '*********************************************************************************************
    ''' <summary>
    ''' This class is an instance of a database table :  WorkOrderActivity.  This schema table provides the Work Order Activity Time, Date and Status for the particular Work Center. 
    ''' </summary>
    ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Class" /></remarks>
    Partial Public Class WorkOrderActivity
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Meta properties link the table to the WorkOrder action class and show Activity_Note as
        ''' the row's display text. The UserLookup link exists here only as a custom relationship,
        ''' because CreateForeignKeyConstraints adds no constraint for UserGUID.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim schemaProperties As New Meta.DBSchema.MetaSchemaProperties
            schemaProperties.ActionClass.Add("WorkOrder")
            schemaProperties.PrimaryDisplayFieldList.Add(Fields.Activity_Note.ToString)
            schemaProperties.CustomRelationshipList.Add( _
               ForeignKeyDefinition.NewSingle("UserLookup", UserLookup.Fields.GUID.ToString, TableName, _
            Fields.UserGUID.ToString))

            Return schemaProperties
        End Function

#Region "Public Enumerations"
        '*********************************************************************************************
        ''' <summary>
        ''' All of the fields in WorkOrderActivity.  
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Fields
            ''' <summary>
            ''' INVALID_FIELD takes value 0, so a default Fields value never names a real column.
            ''' XmlIgnore keeps it out of XML serialization.
            ''' </summary>
            <XmlIgnore()> INVALID_FIELD
            ''' <summary>
            ''' Fn returns these member names as column names. Renaming a member therefore changes
            ''' the column it addresses.
            ''' </summary>
            GUID
            OrderGUID
            SrcCode
            Activity_Date
            UserGUID
            Order_Status
            OrderWorkCenterGUID
            Work_Center_Status
            Activity_Note
            Component_Name
        End Enum

#End Region

#Region "Class Properties And Methods"

        '*********************************************************************************************
        ''' <summary>
        ''' The Table name for the WorkOrderActivity class.  
        ''' </summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Auto-Property" /></remarks>
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds a new collection and also stores it in m_DbFields. DBFields calls this only while
        ''' the cache is empty, so the fields are built once per instance.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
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

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault))

            m_DbFields.Add(New DBField(TableName, Fields.OrderGUID.ToString, True, GetType(Guid), _
                                       , , , , , "Identifies the selected Order."))

            m_DbFields.Add(New DBField(TableName, Fields.SrcCode.ToString, False, GetType(Byte), _
            , DbFieldDefault.EmptyStringWhenReading, , , , ""))

            m_DbFields.Add(New DBField(TableName, Fields.Activity_Date.ToString, True, GetType(DateTime), _
                                     , , , , , "Provides the selected Work Order Activity Time and Date. " _
                                                                                 ))


            ' UserGUID is not nullable, so every activity row must record the user who did it.
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, False, GetType(Guid), _
             , DbFieldDefault.EmptyStringWhenReading, , , _
                      , "ID of user doing activity."))

            ' Both status fields are stored as Byte and shown through the
            ' WorkOrderMain.CurrentStatus enum. Stored values must lie in 0 to 255 and match a
            ' member of that enum.
            m_DbFields.Add(New DBField(TableName, Fields.Order_Status.ToString, True, GetType(Byte),
                                       , DbFieldDefault.EmptyStringWhenReading, , , , "") With {.DropdownManager = DropdownManagerForCurrentStatus()})

            ' Not nullable, so each activity row must belong to one work center of the order.
            m_DbFields.Add(New DBField(TableName, Fields.OrderWorkCenterGUID.ToString, False, GetType(Guid), _
                                       , , , , , "Identifies the selected Order Work Center."))

            m_DbFields.Add(New DBField(TableName, Fields.Work_Center_Status.ToString, True, GetType(Byte),
                                                       , , , , , "") With {.DropdownManager = DropdownManagerForCurrentStatus()})

            ' Activity Note
            m_DbFields.Add(New DBField(TableName, Fields.Activity_Note.ToString, _
     False, GetType(String), , DbFieldDefault.EmptyStringWhenReading, , , , ""))


            'Component_Name 
            m_DbFields.Add(New DBField(TableName, Fields.Component_Name.ToString,
      False, GetType(String), 50, , , , , "Common readable component ID name"))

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
        ''' <summary>Creates a UNIQUE constraint for the table.
        '''  </summary>
        '''  <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Create a UNIQUE constraint.  (WorkOrderActivity _ 
            CreateUNIQUEConstraint(dsNew.Tables(TableName), _
               New String() {Fn(Fields.OrderGUID), Fn(Fields.GUID)})

            ' GUID alone must be unique across the whole table, not only within one order as the
            ' pair constraint above requires.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                        New String() {Fn(Fields.GUID)})

        End Sub
        '*********************************************************************************************
        ''' <summary>Creates the table's foreign key constraints.
        '''  </summary>
        '''  <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Create Foreign Key constraints for all of these items to 
            ' OrderMain (when the parent is deleted, delete the contents)
            WorkOrderMain.RelateToOrderGUID(dsNew, TableName, _
            Fn(Fields.OrderGUID), _
             Data.Rule.Cascade, _
             Data.Rule.Cascade _
             )

            ' Both rules are Rule.None, unlike the cascading link to WorkOrderMain above. Deleting
            ' or rekeying an order work center row is not carried to its activity rows.
            WorkOrderWorkCenterAssoc.RelateToOrderWorkCenterGUID(dsNew, TableName, _
             Fn(Fields.OrderWorkCenterGUID), _
             Data.Rule.None, _
             Data.Rule.None _
     )


        End Sub

        ''' <summary>
        ''' The index is non-unique because many activity rows share one order work center. It
        ''' serves lookups of a work center's history.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), _
               New String() {Fn(Fields.OrderWorkCenterGUID)})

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
        ''' WorkOrderActivity table, optionally including the table name.  </summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
              Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The enum name is used directly, with no field lookup. For example,
                ' Fn(Fields.OrderGUID, True) gives TableName & ".OrderGUID".
                Dim s As String = WhichField.ToString
                If IncludeTableInName = True Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property
        '*********************************************************************************************
        ''' <summary>Creates a key/value pair for the specific value, formatted
        ''' to include the Table name.</summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, _
                  ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended verbatim after Operator, so the caller must supply it already quoted or
            ' parameterized.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Work Order and the Work Center.  Provides Date and Time of Work Order Activity, the Work Order Status, and the Work Center Status for the Selected Work Order."
            End Get
        End Property

#End Region

#Region "DropdownManagers"

        '*********************************************************************************************
        ''' <summary>This dropdown manager translates the field value to a work order status.  </summary>
        ''' <remarks><include file="../VBDocumentation.xml" path="Comments/Method" /></remarks>
        Public Shared Function DropdownManagerForCurrentStatus() As DBField.DropdownManagerClass
            ' Each call returns a new manager, so the two status fields do not share one instance.
            Return New DBField.DropdownManagerClass(GetType(WorkOrderMain.CurrentStatus))
        End Function

#End Region

    End Class

End Namespace
