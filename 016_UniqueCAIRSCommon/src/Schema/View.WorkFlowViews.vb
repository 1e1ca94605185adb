' Defines the column lists and SELECT text for several workflow-related database views. Each view
' class builds its DBFieldCollection on first request and keeps it in m_DbFields, so
' ViewFieldItem, ViewFields and the query builders all read the same cached collection. The two
' New* views select their ordinary columns through CreateSelectClause. They then append literal
' expressions for the columns that have no stored source: a table-name label, an inverted required
' flag and constant bit flags. They finish with inner joins starting from the
' WorkFlowWorkCenterAssociation table. WorkFlowWorkCenterView instead lists every field itself and
' joins that association to the WorkCenter table.
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Meta

Namespace Schema
    Partial Public Class View

        Partial Public Class WorkFlowFieldDropDownValues
            Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition
            ''' <summary>
            ''' Builds a new collection, stores it in m_DbFields and returns it. It pairs the custom
            ''' field's name column with the drop-down value, description and sort order columns.
            ''' The third argument of each DBField is the enum member's name, the same string
            ''' ViewFieldItem indexes by, so enum names and these arguments must stay matched when
            ''' fields are added or renamed.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oCF As New WorkFlowCustomField
                Dim oDDV As New WorkFlowCustomDropDownValues

                ' Assigning the shared field rather than a local means each call to GetFields
                ' replaces whatever collection was cached before.
                m_DbFields = New Unique.Utilities.DBFieldCollection


                m_DbFields.Add(New DBField(oCF.TableName, oCF.Fn(WorkFlowCustomField.Fields.Field_Name), Fields.Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oDDV.TableName, oDDV.Fn(WorkFlowCustomDropDownValues.Fields.DataValue), Fields.DataValue.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oDDV.TableName, oDDV.Fn(WorkFlowCustomDropDownValues.Fields.DataDescription), Fields.DataDescription.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oDDV.TableName, oDDV.Fn(WorkFlowCustomDropDownValues.Fields.SortOrder), Fields.SortOrder.ToString, GetType(Integer)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Fills the cache through ViewFields when nothing has been built yet, then looks the
            ''' field up by the enum member's name; for example, Fields.SortOrder looks up
            ''' "SortOrder".
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' One property answers both the data-definition table name and the view name from the
            ''' shared view name, so both interfaces always report the same string.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Member names double as the in-view column names and the lookup keys, so renaming a
            ''' member changes the view's column name.
            ''' </summary>
            Public Enum Fields
                Name
                DataValue
                DataDescription
                SortOrder
            End Enum
        End Class

        Partial Public Class NewWorkFlowFieldView
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Tags the view with the WorkOrder action class only; a fresh properties object is
            ''' returned on every call.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim oMetaProperties As New DBSchema.MetaSchemaProperties
                oMetaProperties.ActionClass.Add("WorkOrder")
                Return oMetaProperties
            End Function

            ''' <summary>
            ''' Builds the SELECT in three parts: ordinary columns from the shared select-clause
            ''' helper, hand-written expressions for the four columns with no direct source, then
            ''' FROM with two inner joins. Because both joins are inner, a work-center association
            ''' appears only when it has a field association that points to an existing custom
            ''' field. One output row results per such field association.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oTempWorkFlow As New WorkFlowWorkCenterAssociation
                    Dim oWFA As New WorkFlowFieldAssociation
                    Dim oCF As New WorkFlowCustomField

                    Dim query As New System.Text.StringBuilder(1500)

                    ' ok, the system fields and the custom fields depend on the customer installation
                    ' so they need to be merged on the fly:

                    Dim excludeFields As New Unique.Utilities.DBFieldCollection
                    ' These four fields come from the cached collection so their in-view names can
                    ' be reused as aliases below. They are excluded from the generated clause so
                    ' that none of them appears twice.
                    Dim oIsOptional As DBField = Me.ViewFieldItem(Fields.IsOptional)
                    Dim oIsDataGroup As DBField = Me.ViewFieldItem(Fields.IsDataGroup)
                    Dim oIsComponent As DBField = Me.ViewFieldItem(Fields.IsComponent)
                    Dim oTableName As DBField = Me.ViewFieldItem(Fields.Table_Name)
                    excludeFields.Add(oIsOptional)
                    excludeFields.Add(oIsDataGroup)
                    excludeFields.Add(oIsComponent)
                    excludeFields.Add(oTableName) ' we will take care of this field ourself


                    query.Append(CreateSelectClause(ViewFields, databaseType, excludeFields))

                    ' This comma assumes the generated clause ends with at least one column; the
                    ' five fields of GetFields that are not excluded supply them.
                    query.Append(",")

                    ' Every row of this view carries this constant label as its Table_Name.
                    query.Append("'Custom Fields' AS ")
                    query.Append(oTableName.NameInView)

                    query.Append(",")

                    ' IsOptional is the inverse of the association's Required column: Required 0
                    ' gives 1, and any other value, such as 1, gives 0. A NULL Required matches no
                    ' WHEN and also falls to ELSE, giving 0.
                    query.Append("(CASE ")
                    Dim sFnIsRequired As String
                    sFnIsRequired = oWFA.Fn(WorkFlowFieldAssociation.Fields.Required, True)
                    query.Append(sFnIsRequired)
                    query.Append(" WHEN 0 THEN ")
                    query.Append(" CAST (1 as bit)")
                    query.Append(" ELSE ")
                    query.Append(" CAST (0 as bit)")
                    query.Append(" END) AS ")
                    query.Append(oIsOptional.NameInView)

                    query.Append(",")
                    ' Custom field rows are emitted with both IsDataGroup and IsComponent fixed at
                    ' 0 bits.
                    query.Append(" CAST (0 as bit) AS ")
                    query.Append(oIsDataGroup.NameInView)


                    query.Append(",")
                    query.Append(" CAST (0 as bit) AS ")
                    query.Append(oIsComponent.NameInView)



                    ' FROM, INNERJOIN and [ON] are appended with no separators around them, so
                    ' these constants must carry their own surrounding spaces for the table names
                    ' not to run together.
                    query.Append(FROM)
                    query.Append(oTempWorkFlow.TableName)
                    query.Append(INNERJOIN)
                    query.Append(oWFA.TableName)
                    query.Append([ON])
                    ' Joins each work-center association to its field associations by the
                    ' association GUID.
                    query.Append(oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.GUID, True))
                    query.Append("=")
                    query.Append(oWFA.Fn(WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID))
                    query.Append(INNERJOIN)
                    query.Append(oCF.TableName)
                    query.Append([ON])
                    ' Then resolves each field association to its custom field definition by GUID.
                    query.Append(oWFA.Fn(WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID))
                    query.Append("=")
                    query.Append(oCF.Fn(WorkFlowCustomField.Fields.GUID, True))

                    Return query.ToString
                End Get

            End Property

            ''' <summary>
            ''' Builds, caches and returns nine fields. The first five map to real columns of the
            ''' three joined tables. Table_Name, IsDataGroup and IsComponent are declared against
            ''' the WorkFlowFieldOld table, with the enum name as both column and view name; these
            ''' are the columns the query replaces with literals. IsOptional is bound to the
            ''' Required column, while the query emits its inverse under that name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oTempWorkFlow As New WorkFlowWorkCenterAssociation
                Dim oWFA As New WorkFlowFieldAssociation
                Dim oCF As New WorkFlowCustomField


                ' Only its table name is used, as the nominal owner of the computed columns.
                Dim oTempField As New WorkFlowFieldOld
                m_DbFields = New Unique.Utilities.DBFieldCollection
                m_DbFields.Add(New DBField(oTempWorkFlow.TableName, oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID), Fields.WorkFlowGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(oTempWorkFlow.TableName, oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID), Fields.WorkCenterGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(oTempWorkFlow.TableName, oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame), Fields.Time_Frame.ToString, GetType(Byte)))
                m_DbFields.Add(New DBField(oCF.TableName, oCF.Fn(WorkFlowCustomField.Fields.Field_Name), Fields.Field_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oWFA.TableName, oWFA.Fn(WorkFlowFieldAssociation.Fields.Position), Fields.Position.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(oTempField.TableName, Fields.Table_Name.ToString, Fields.Table_Name.ToString, GetType(String)))

                m_DbFields.Add(New DBField(oWFA.TableName, oWFA.Fn(WorkFlowFieldAssociation.Fields.Required), Fields.IsOptional.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(oTempField.TableName, Fields.IsDataGroup.ToString, Fields.IsDataGroup.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(oTempField.TableName, Fields.IsComponent.ToString, Fields.IsComponent.ToString, GetType(Boolean)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Returns the in-view column name, which is just the enum member's name, not the
            ''' underlying table column; for example, Fn(Fields.Position) gives "Position".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Reads through the cache, so the first call on an instance builds all nine fields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Builds the field list once per instance; later calls, ViewFieldItem and
            ''' CreateViewSelectQueryText all share that same collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Delegates to ViewName so both interfaces report one name.
            ''' </summary>
            Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return ViewName
                End Get
            End Property
            Public Enum Fields
                IsOptional
                IsDataGroup
                IsComponent
                Table_Name
                WorkFlowGUID
                WorkCenterGUID
                Time_Frame
                Field_Name
                Position
            End Enum
        End Class

        Partial Public Class NewWorkFlowComponents
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim oMetaProperties As New DBSchema.MetaSchemaProperties
                oMetaProperties.ActionClass.Add("WorkOrder")
                Return oMetaProperties
            End Function

            ''' <summary>
            ''' Same shape as the field view, but with a single join: component associations attach
            ''' directly to the work-center association, giving one row per component association.
            ''' Five fields are excluded from the generated clause because each is written out by
            ''' hand below.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oTempWorkFlow As New WorkFlowWorkCenterAssociation
                    Dim oWCA As New WorkFlowComponentAssociation

                    Dim query As New System.Text.StringBuilder(1500)

                    Dim excludeFields As New Unique.Utilities.DBFieldCollection

                    Dim oFieldName As DBField = Me.ViewFieldItem(Fields.Field_Name)
                    Dim oTableName As DBField = Me.ViewFieldItem(Fields.Table_Name)
                    Dim oIsOptional As DBField = Me.ViewFieldItem(Fields.IsOptional)
                    Dim oIsDataGroup As DBField = Me.ViewFieldItem(Fields.IsDataGroup)
                    Dim oIsComponent As DBField = Me.ViewFieldItem(Fields.IsComponent)
                    excludeFields.Add(oFieldName)
                    excludeFields.Add(oTableName)
                    excludeFields.Add(oIsOptional)
                    excludeFields.Add(oIsDataGroup)
                    excludeFields.Add(oIsComponent)

                    query.Append(CreateSelectClause(ViewFields, databaseType, excludeFields))

                    query.Append(",")
                    ' Field_Name has no stored column here. The helper appends to query an
                    ' expression that derives it from the Data_Component value using the
                    ' componentType enum, aliased to Field_Name's in-view name. Fn passes the
                    ' view-level name "Data_Component".
                    ADOMod.CreateViewFieldFromEnum(query, oFieldName.NameInView, Fn(Fields.Data_Component), GetType(WorkOrders.woDataComponents.componentType))


                    query.Append(",")
                    ' Constant label, distinct from the 'Custom Fields' label the field view
                    ' writes into the same-named column.
                    query.Append("'Component' AS ")
                    query.Append(oTableName.NameInView)

                    query.Append(",")

                    ' Same inversion as the field view: Required 0 gives IsOptional 1, and
                    ' anything else, including NULL, gives 0.
                    query.Append("(CASE ")
                    Dim sFnIsRequired As String
                    sFnIsRequired = oWCA.Fn(WorkFlowComponentAssociation.Fields.Required, True)
                    query.Append(sFnIsRequired)
                    query.Append(" WHEN 0 THEN ")
                    query.Append(" CAST (1 as bit)")
                    query.Append(" ELSE ")
                    query.Append(" CAST (0 as bit)")
                    query.Append(" END) AS ")
                    query.Append(oIsOptional.NameInView)

                    query.Append(",")
                    ' Both flags are emitted as 0 bits for every row, IsComponent included.
                    query.Append(" CAST (0 as bit) AS ")
                    query.Append(oIsDataGroup.NameInView)


                    query.Append(",")
                    query.Append(" CAST (0 as bit) AS ")
                    query.Append(oIsComponent.NameInView)


                    ' Inner join, so a work-center association with no component association
                    ' produces no rows.
                    query.Append(FROM)
                    query.Append(oTempWorkFlow.TableName)
                    query.Append(INNERJOIN)
                    query.Append(oWCA.TableName)
                    query.Append([ON])
                    query.Append(oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.GUID, True))
                    query.Append("=")
                    query.Append(oWCA.Fn(WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID))
                    Return query.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum name, which is the in-view column name rather than the association
            ''' table's column.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Ten fields: five real columns from the two joined tables, plus Field_Name,
            ''' Table_Name, IsDataGroup and IsComponent, each named after itself on the
            ''' WorkFlowFieldOld table to stand for the computed columns. IsOptional again points at
            ''' the Required column, although the query writes its inverse.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oTempWorkFlow As New WorkFlowWorkCenterAssociation
                Dim oWCA As New WorkFlowComponentAssociation
                Dim oTempField As New WorkFlowFieldOld
                m_DbFields = New Unique.Utilities.DBFieldCollection
                m_DbFields.Add(New DBField(oTempWorkFlow.TableName, oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID), Fields.WorkFlowGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(oTempWorkFlow.TableName, oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID), Fields.WorkCenterGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(oTempWorkFlow.TableName, oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame), Fields.Time_Frame.ToString, GetType(Byte)))
                m_DbFields.Add(New DBField(oWCA.TableName, oWCA.Fn(WorkFlowComponentAssociation.Fields.Data_Component), Fields.Data_Component.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(oWCA.TableName, oWCA.Fn(WorkFlowComponentAssociation.Fields.Position), Fields.Position.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(oTempField.TableName, Fields.Field_Name.ToString, Fields.Field_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oTempField.TableName, Fields.Table_Name.ToString, Fields.Table_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oWCA.TableName, oWCA.Fn(WorkFlowComponentAssociation.Fields.Required), Fields.IsOptional.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(oTempField.TableName, Fields.IsDataGroup.ToString, Fields.IsDataGroup.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(oTempField.TableName, Fields.IsComponent.ToString, Fields.IsComponent.ToString, GetType(Boolean)))
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Lookup by enum name; the first use on an instance triggers GetFields through
            ''' ViewFields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Built once per instance and then shared by ViewFieldItem and the query builder.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Returns the shared name directly instead of going through ViewName, so it always
            ''' gives the same string as ViewName.
            ''' </summary>
            Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member order differs from the order GetFields adds fields; lookups go by name, so
            ''' only the names must match.
            ''' </summary>
            Public Enum Fields
                Field_Name
                Table_Name
                IsOptional
                IsDataGroup
                IsComponent
                Data_Component
                WorkFlowGUID
                WorkCenterGUID
                Time_Frame
                Position
            End Enum
        End Class

        Partial Public Class WorkFlowWorkCenterView
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Also tagged with the WorkOrder action class only.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim oMetaProperties As New DBSchema.MetaSchemaProperties
                oMetaProperties.ActionClass.Add("WorkOrder")
                Return oMetaProperties
            End Function

            ''' <summary>
            ''' Writes the select list itself instead of using the select-clause helper: every field
            ''' in ViewFields is emitted with its in-view alias. The work-center association is then
            ''' inner-joined to the work center table on its WorkCenterGUID. Nothing is excluded or
            ''' computed, so every field must map to a real column of one of these two tables.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim oTempWorkFlow As New WorkFlowWorkCenterAssociation
                    Dim oWC As New WorkCenter


                    Dim aField As DBField
                    Dim bHasFields As Boolean

                    Dim sbQuery As New System.Text.StringBuilder(1500)

                    sbQuery.Append("SELECT ")
                    ' bHasFields puts a comma before every field after the first; for example,
                    ' three fields give a,b,c with no leading or trailing comma. An empty
                    ' collection would leave nothing between SELECT and FROM.
                    For Each aField In ViewFields
                        If bHasFields Then
                            sbQuery.Append(",")
                        End If
                        sbQuery.Append(aField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        bHasFields = True
                    Next

                    ' Inner join: an association whose work center GUID matches no work center row
                    ' is dropped from the view.
                    sbQuery.Append(FROM)
                    sbQuery.Append(oTempWorkFlow.TableName)
                    sbQuery.Append(INNERJOIN)
                    sbQuery.Append(oWC.TableName)
                    sbQuery.Append([ON])
                    sbQuery.Append(oTempWorkFlow.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID, True))
                    sbQuery.Append("=")
                    sbQuery.Append(oWC.Fn(WorkCenter.Fields.GUID, True))


                    Return sbQuery.ToString
                End Get
            End Property

            ''' <summary>
            ''' View-level column name, taken straight from the enum member's name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Fills the cache from GetFields on first use and returns the same collection on every
            ''' later call.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
        End Class



    End Class

End Namespace
