' Describes a database view that places rows of a grouping view next to the Combined_Total of a
' totals view and adds a computed Percentage_In_Group column. ViewFields builds the column list
' once through GetFields and caches it in m_DbFields, and both ViewFieldItem and
' CreateViewSelectQueryText read that cached list. The query text walks the fields to write the
' select list. It then inner-joins the grouping and totals views on ConnectionGUID and also
' requires their BuildingGUID and TerminalGUID values to match.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class BuildingFillPercentage_Total
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Looks a column up by the enum member's name as text, so Fields.Combined_Total is
            ''' fetched under the key "Combined_Total"; the cached list is filled first if it is
            ''' still empty.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Both interface members resolve to the same shared view name, so the data definition
            ''' and the view creation refer to one database object.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class BuildingFillPercentage
            Inherits BaseFillPercentage
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Tags the view with the Building action class only; callers reading these meta
            ''' properties see no other class.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim out As New DBSchema.MetaSchemaProperties
                out.ActionClass.Add(Constants.DBSchemaValues.Common.ActionClasses.Building)
                Return out
            End Function

            ''' <summary>
            ''' Columns this view adds beyond the base fill-percentage fields; their member names
            ''' become the output column names through ToString in GetFields and FnAdditional.
            ''' </summary>
            Public Enum AdditionalFields
                BuildingGUID
                TerminalGUID
            End Enum

            ''' <summary>
            ''' Builds the SELECT text: the select list comes from ViewFields, and the FROM part is
            ''' an inner join of the grouping view to the totals view with extra null-aware
            ''' conditions on building and terminal. New grouping and totals objects are created on
            ''' each read only to obtain their view and column names.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim Grouping As New BuildingFillPercentage_Group
                    Dim Total As New BuildingFillPercentage_Total

                    Dim selectQuery As New Text.StringBuilder(1500)
                    Dim atLeastOne As Boolean = False


                    selectQuery.Append(Constants.Text.SELECT_LOWER)

                    For Each dbField As DBField In ViewFields
                        ' The flag puts a comma before every field except the first, so the list
                        ' never starts with a separator.
                        If atLeastOne Then selectQuery.Append(Constants.Text.COMMA)

                        ' The percentage field has an empty source column (see GetFields), so it
                        ' is not rendered by BuildFieldAsNameInViewFieldForSqlQuery;
                        ' AddPercentageField is given the group count column, the combined total
                        ' column and the output name and writes the expression instead.
                        If dbField.NameInView = BaseFillPercentage.Fields.Percentage_In_Group.ToString() Then
                            AddPercentageField(selectQuery, Grouping.Fn(BuildingFillPercentage_Group.Fields.Total_Paths_In_Group), Total.Fn(BuildingFillPercentage_Total.Fields.Combined_Total), dbField.NameInView)
                        Else
                            selectQuery.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If

                        atLeastOne = True
                    Next

                    selectQuery.Append(FROM)


                    'SELECT NUMBER OF PATHS IN GROUP FOR EACH BUILDING
                    selectQuery.Append(ADOMod.SQLInnerJoin(Grouping.ViewName, Grouping.Fn(BuildingFillPercentage_Group.Fields.ConnectionGUID), _
                                                          Total.ViewName, Total.Fn(BuildingFillPercentage_Total.Fields.ConnectionGUID), True))

                    ' Beyond ConnectionGUID, a group row must also agree with the total row on
                    ' BuildingGUID and on TerminalGUID.
                    selectQuery.Append([AND])

                    'SO WE CAN COMPARE EITHER ONE OF THE FIELDS
                    selectQuery.Append("(")
                    ' SQL equality is never true when either side is NULL, so the OR branch also
                    ' accepts rows where both building GUIDs are NULL; a group row and a total row
                    ' that both lack a building still join, while NULL on just one side does not.
                    selectQuery.Append(ADOMod.SQLCompareFieldExpr(Grouping.Fn(BuildingFillPercentage_Group.Fields.BuildingGUID), _
                                     Total.Fn(BuildingFillPercentage_Total.Fields.BuildingGUID), _
                                     Grouping.ViewName, Constants.Text.EQUALS, Total.ViewName))

                    selectQuery.Append([OR])
                    selectQuery.Append(Grouping.Fn(BuildingFillPercentage_Group.Fields.BuildingGUID, True))
                    selectQuery.Append(Constants.Text.IS_NULL)
                    selectQuery.Append([AND])
                    selectQuery.Append(Total.Fn(BuildingFillPercentage_Total.Fields.BuildingGUID, True))
                    selectQuery.Append(Constants.Text.IS_NULL)

                    selectQuery.Append(")")

                    selectQuery.Append([AND])
                    selectQuery.Append("(")

                    ' Same null-aware comparison for TerminalGUID; both parenthesised groups must
                    ' hold, so a row needs matching or jointly NULL building and terminal keys.
                    selectQuery.Append(ADOMod.SQLCompareFieldExpr(Grouping.Fn(BuildingFillPercentage_Group.Fields.TerminalGUID), _
                                     Total.Fn(BuildingFillPercentage_Total.Fields.TerminalGUID), _
                                     Grouping.ViewName, Constants.Text.EQUALS, Total.ViewName))
                    selectQuery.Append([OR])
                    selectQuery.Append(Grouping.Fn(BuildingFillPercentage_Group.Fields.TerminalGUID, True))
                    selectQuery.Append(Constants.Text.IS_NULL)
                    selectQuery.Append([AND])
                    selectQuery.Append(Total.Fn(BuildingFillPercentage_Total.Fields.TerminalGUID, True))
                    selectQuery.Append(Constants.Text.IS_NULL)
                    selectQuery.Append(")")

                    Return selectQuery.ToString()

                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member's name unchanged, e.g. AdditionalFields.TerminalGUID gives
            ''' "TerminalGUID", which is the output name GetFields assigns to that column.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Per-instance cache of the column list; filled once by ViewFields and reused by
            ''' ViewFieldItem.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Each entry names the source view, the source column, the output name and the type;
            ''' the select list is written in the order this collection enumerates.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection


                Dim Grouping As New BuildingFillPercentage_Group
                Dim Total As New BuildingFillPercentage_Total

                Dim out As New DBFieldCollection

                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(BuildingFillPercentage_Group.Fields.ConnectionGUID), BaseFillPercentage.Fields.ConnectionGUID.ToString, GetType(Guid), ConnectionGroup.GUIDRelationship))

                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(BuildingFillPercentage_Group.Fields.BuildingGUID), BuildingFillPercentage.AdditionalFields.BuildingGUID.ToString, GetType(Guid), Building.GUIDRelationship, Nothing, Nothing, False, Nothing))
                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(BuildingFillPercentage_Group.Fields.TerminalGUID), BuildingFillPercentage.AdditionalFields.TerminalGUID.ToString, GetType(Guid), Terminal.GUIDRelationship))


                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(BuildingFillPercentage_Group.Fields.Status), BaseFillPercentage.Fields.Status.ToString, GetType(String)))
                out.Add(New DBField(Grouping.ViewName, Grouping.Fn(BuildingFillPercentage_Group.Fields.Total_Paths_In_Group), BaseFillPercentage.Fields.Total_Paths_In_Group.ToString, GetType(Integer)))
                ' Combined_Total is the only column read from the totals view; every other column
                ' except the percentage comes from the grouping view.
                out.Add(New DBField(Total.ViewName, Total.Fn(BuildingFillPercentage_Total.Fields.Combined_Total), BaseFillPercentage.Fields.Combined_Total.ToString, GetType(Integer)))
                ' No source column, because the percentage value is computed in the query text
                ' rather than read from a view.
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
