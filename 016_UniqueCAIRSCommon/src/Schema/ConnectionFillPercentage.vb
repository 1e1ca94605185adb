' Defines three views that together give, for each connection, how many path assignments fall
' under each status and what share of the whole that is. ConnectionFillPercentage_Group counts
' rows of the connection path assignment list grouped by ConnectionGUID and Status.
' ConnectionFillPercentage_Total sums those counts per ConnectionGUID, and
' ConnectionFillPercentage inner-joins the two on ConnectionGUID and adds a computed percentage
' column. For example, a connection with three assignment rows of one status and one of another
' yields group rows with counts 3 and 1, a total row of 4, and two final rows that each carry the
' total 4. Each class builds its column list lazily into its own m_DbFields cache, and each query
' walks that list. The grouping view must exist before the totals view, and both must exist before
' the combined view, since each selects from the one before it.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View




        Partial Public Class ConnectionFillPercentage_Group
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Member names double as the grouping view's output column names, and Fn returns them
            ''' as column names.
            ''' </summary>
            Enum Fields
                ConnectionGUID
                Status
                Total_Paths_In_Group
            End Enum

            ''' <summary>
            ''' Tags the grouping view with the ConnectionGroup action class, as the other two views
            ''' in this file do.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim out As New DBSchema.MetaSchemaProperties
                out.ActionClass.Add(Constants.DBSchemaValues.Common.ActionClasses.ConnectionGroup)
                Return out
            End Function
            ''' <summary>
            ''' Builds select, columns, FROM the path assignment list, GROUP BY columns: every field
            ''' except the count is both selected and grouped, so each count covers the rows that
            ''' share one ConnectionGUID and Status.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim PathAssignmentList As New Schema.View.ConnectionPathAssignmentList
                    Dim selectQuery As New Text.StringBuilder(1500)
                    Dim atLeastOne As Boolean = False


                    selectQuery.Append(Constants.Text.SELECT_LOWER)

                    For Each dbField As DBField In ViewFields
                        If atLeastOne Then selectQuery.Append(Constants.Text.COMMA)
                        ' Total_Paths_In_Group has no source column, so it is written as COUNT(*)
                        ' under its own name rather than through the generic field builder.
                        If dbField.NameInView = Fields.Total_Paths_In_Group.ToString Then
                            selectQuery.Append("COUNT(*) AS ")
                            selectQuery.Append(dbField.NameInView)
                        Else
                            selectQuery.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        atLeastOne = True
                    Next

                    selectQuery.Append(FROM)
                    selectQuery.Append(PathAssignmentList.ViewName)

                    ' SQL needs every non-aggregated selected column in GROUP BY, so this second
                    ' pass repeats the field list without the count.
                    selectQuery.Append(GROUPBY)

                    ' Reset so that the first grouped column gets no leading comma.
                    atLeastOne = False


                    For Each dbField As DBField In ViewFields
                        If dbField.NameInView = Fields.Total_Paths_In_Group.ToString Then
                            'NOTE This ENUM appears only on the grouping view

                        Else
                            If atLeastOne Then selectQuery.Append(Constants.Text.COMMA)
                            selectQuery.Append(dbField.PermName(True))

                        End If
                        ' The flag is set even when the count is skipped, so the count field has
                        ' to stay after the grouped fields in GetFields; if it came first, a comma
                        ' would follow GROUP BY directly.
                        atLeastOne = True
                    Next

                    Return selectQuery.ToString()
                End Get
            End Property


            ''' <summary>
            ''' With includeTableName the column name is prefixed by the shared view name and
            ''' Constants.Text.PERIOD, e.g. Fields.Status gives the view name, the period, then
            ''' "Status"; otherwise the result is just the member name.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then Return ViewNameShared & Constants.Text.PERIOD & whichField.ToString
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Cache of this view's columns, filled on the first read of ViewFields.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            Private Function GetFields() As DBFieldCollection


                Dim PathAssignmentList As New View.ConnectionPathAssignmentList
                ' The list is written into the cache here and also returned, so ViewFields ends up
                ' storing the same collection.
                m_DbFields = New DBFieldCollection

                ' ConnectionGUID and Status come straight from the path assignment list and are
                ' the grouping keys.
                m_DbFields.Add(New DBField(PathAssignmentList.ViewName, PathAssignmentList.Fn(View.ConnectionPathAssignmentList.Fields.ConnectionGUID), View.ConnectionFillPercentage_Group.Fields.ConnectionGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(PathAssignmentList.ViewName, PathAssignmentList.Fn(View.ConnectionPathAssignmentList.Fields.Status), View.ConnectionFillPercentage_Group.Fields.Status.ToString, GetType(String)))
                ' The empty source column marks the count as computed; CreateViewSelectQueryText
                ' recognises it by name.
                m_DbFields.Add(New DBField(ViewName, String.Empty, ConnectionFillPercentage_Group.Fields.Total_Paths_In_Group.ToString, GetType(Integer)))

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks a column up by the enum member's name as text, filling the cache first if
            ''' needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class


        Partial Public Class ConnectionFillPercentage_Total
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Output column names of the totals view.
            ''' </summary>
            Enum Fields
                ConnectionGUID
                Combined_Total
            End Enum

            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim out As New DBSchema.MetaSchemaProperties
                out.ActionClass.Add(Constants.DBSchemaValues.Common.ActionClasses.ConnectionGroup)
                Return out
            End Function

            ''' <summary>
            ''' Selects from the grouping view and groups by every field except Combined_Total,
            ''' which with the fields GetFields defines leaves only ConnectionGUID, so the totals
            ''' view has one row per connection.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim Grouping As New ConnectionFillPercentage_Group
                    Dim selectQuery As New Text.StringBuilder(1500)
                    Dim atLeastOne As Boolean = False

                    selectQuery.Append(Constants.Text.SELECT_LOWER)

                    For Each dbField As DBField In ViewFields
                        If atLeastOne Then selectQuery.Append(Constants.Text.COMMA)

                        ' Combined_Total is computed: the SUM_1x1 constant, the grouping view's
                        ' Total_Paths_In_Group column, the closing parenthesis constant and the
                        ' output name are written in sequence; for counts 3 and 1 on one
                        ' connection the sum is 4.
                        If dbField.NameInView = Fields.Combined_Total.ToString Then
                            selectQuery.Append(Constants.Text.SUM_1x1)
                            selectQuery.Append(Grouping.Fn(ConnectionFillPercentage_Group.Fields.Total_Paths_In_Group))
                            selectQuery.Append(Constants.Text.RIGHT_PERENTHESIS_WITH_SPACES_1X1)
                            selectQuery.Append(dbField.NameInView)
                        Else
                            selectQuery.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        atLeastOne = True
                    Next

                    selectQuery.Append(FROM)
                    selectQuery.Append(Grouping.ViewName)
                    selectQuery.Append(GROUPBY)

                    atLeastOne = False


                    ' The computed total is left out of GROUP BY, so only the plain columns group
                    ' the rows.
                    For Each dbField As DBField In ViewFields
                        If dbField.NameInView = Fields.Combined_Total.ToString Then

                        Else
                            If atLeastOne Then selectQuery.Append(Constants.Text.COMMA)
                            selectQuery.Append(dbField.PermName(True))

                        End If
                        ' As in the grouping view, the flag is set even for the skipped total, so
                        ' Combined_Total must stay after the grouped fields in GetFields.
                        atLeastOne = True
                    Next

                    Return selectQuery.ToString()
                End Get
            End Property


            ''' <summary>
            ''' Same naming rule as the grouping view's Fn, using this view's shared name.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then Return ViewNameShared & Constants.Text.PERIOD & whichField.ToString
                    Return whichField.ToString
                End Get
            End Property

            Dim m_DbFields As DBFieldCollection
            Private Function GetFields() As DBFieldCollection

                Dim Grouping As New View.ConnectionFillPercentage_Group
                m_DbFields = New DBFieldCollection

                ' ConnectionGUID is read from the grouping view and becomes the only grouping key.
                m_DbFields.Add(New DBField(Grouping.ViewName, Grouping.Fn(View.ConnectionFillPercentage_Group.Fields.ConnectionGUID), View.ConnectionFillPercentage_Total.Fields.ConnectionGUID.ToString, GetType(Guid)))
                ' Computed column with no source, recognised by name in CreateViewSelectQueryText.
                m_DbFields.Add(New DBField(ViewName, String.Empty, ConnectionFillPercentage_Total.Fields.Combined_Total.ToString, GetType(Integer)))


                Return m_DbFields
            End Function

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class


        Partial Public Class ConnectionFillPercentage
            Inherits BaseFillPercentage
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim out As New DBSchema.MetaSchemaProperties
                out.ActionClass.Add(Constants.DBSchemaValues.Common.ActionClasses.ConnectionGroup)
                Return out
            End Function

            ''' <summary>
            ''' The select list comes from ViewFields, then FROM an inner join of the grouping and
            ''' totals views on ConnectionGUID; since the totals view has one row per connection,
            ''' each group row pairs with exactly its connection's total.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim Grouping As New ConnectionFillPercentage_Group
                    Dim Total As New ConnectionFillPercentage_Total

                    Dim selectQuery As New Text.StringBuilder(1500)
                    Dim atLeastOne As Boolean = False


                    selectQuery.Append(Constants.Text.SELECT_LOWER)

                    For Each dbField As DBField In ViewFields
                        If atLeastOne Then selectQuery.Append(Constants.Text.COMMA)

                        ' AddPercentageField writes the expression from the group count and
                        ' combined total column names; with counts 3 and 1 and total 4, one row is
                        ' computed from 3 and 4 and the other from 1 and 4.
                        If dbField.NameInView = BaseFillPercentage.Fields.Percentage_In_Group.ToString() Then
                            AddPercentageField(selectQuery, _
                                               Grouping.Fn(ConnectionFillPercentage_Group.Fields.Total_Paths_In_Group), _
                                               Total.Fn(ConnectionFillPercentage_Total.Fields.Combined_Total), _
                                               dbField.NameInView)
                        Else
                            selectQuery.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If

                        atLeastOne = True
                    Next

                    selectQuery.Append(FROM)


                    ' Only ConnectionGUID links the two views here, and no WHERE or GROUP BY
                    ' follows, so every group row appears once in the result.
                    selectQuery.Append(ADOMod.SQLInnerJoin(Grouping.ViewName, Grouping.Fn(ConnectionFillPercentage_Group.Fields.ConnectionGUID), _
                                                          Total.ViewName, Total.Fn(ConnectionFillPercentage_Total.Fields.ConnectionGUID), True))

                    Return selectQuery.ToString()

                End Get
            End Property

            Dim m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Column order here sets the select list order; Percentage_In_Group has an empty
            ''' source column because it is built in the query.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection


                Dim Grouping As New ConnectionFillPercentage_Group
                Dim Total As New ConnectionFillPercentage_Total

                Dim out As New DBFieldCollection

                ' Only ConnectionGUID carries a relationship, the ConnectionGroup one; the other
                ' columns are plain values.
                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(ConnectionFillPercentage_Group.Fields.ConnectionGUID), BaseFillPercentage.Fields.ConnectionGUID.ToString, GetType(Guid), ConnectionGroup.GUIDRelationship))
                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(ConnectionFillPercentage_Group.Fields.Status), BaseFillPercentage.Fields.Status.ToString, GetType(String)))
                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(ConnectionFillPercentage_Group.Fields.Total_Paths_In_Group), BaseFillPercentage.Fields.Total_Paths_In_Group.ToString, GetType(Integer)))
                ' Combined_Total is the one column taken from the totals view.
                out.Add(New DBField(Total.ViewName, Total.Fn(ConnectionFillPercentage_Total.Fields.Combined_Total), BaseFillPercentage.Fields.Combined_Total.ToString, GetType(Integer)))
                out.Add(New DBField(ViewName, String.Empty, BaseFillPercentage.Fields.Percentage_In_Group.ToString, GetType(String)))


                Return out
            End Function

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Lookup by the base enum member's name as text, filling the cache first if needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BaseFillPercentage.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public Overrides ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
    End Class
End Namespace
