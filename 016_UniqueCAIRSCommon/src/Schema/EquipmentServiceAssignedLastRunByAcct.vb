' Builds the SELECT text for a database view that lists assigned equipment or service items with
' their billing record, last run date and billing account. CreateViewSelectQueryText walks
' ViewFields to build the column list and swaps the Last_Run_Date column for text from
' LastRunDateFieldQueryText. It then chains the joins and adds a GROUP BY. GetMetaProperties ties
' the view to the EquipmentServiceMain and EquipmentServiceItem action classes.
Imports Unique.CoreBase.Root.DAOCore.DAOBaseFields
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    ''' <summary>
    ''' This view is tied to the EquipmentServiceItemAvailablity view and determines if the item is available
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class EquipmentServiceAssignedLastRunByAcct
      Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

      ''' <summary>
      ''' Names the two action classes this view belongs to; a new list is built on every call.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        metaProperties.ActionClass.Add("EquipmentServiceMain")
        metaProperties.ActionClass.Add("EquipmentServiceItem")
        Return metaProperties
      End Function

      ''' <summary>
      ''' Creates a string defining how the view will be created in the database
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          ' These schema objects supply only table names and qualified column names for the SQL
          ' text; nothing is read from the database here.
          Dim assignedItem As New EquipmentServiceAssignedItem()
          Dim billedRecurring As New EquipmentServiceBilledRecurring()
          Dim history As New BilledHistory()
          Dim assignment As New BilledAssignment()
          Dim billedAssignmentAccount As New BilledAssignmentAccounts()

          Dim strSql As New System.Text.StringBuilder(1024)
          Dim field As DBField
          ' Set after the first column, so a comma goes before each later column and never before
          ' the first.
          Dim isNotFirst As Boolean = False

          strSql.Append("SELECT DISTINCT ")

          For Each field In Me.ViewFields
            If isNotFirst Then strSql.Append(",")

            ' Last_Run_Date is worked out from the recurring, history and account tables rather
            ' than copied from one column, so its text comes from LastRunDateFieldQueryText
            ' instead of the field definition.
            If field.NameInView = Fn(EquipmentServiceAssignedLastRunByAcct.Fields.Last_Run_Date) Then
              strSql.Append(LastRunDateFieldQueryText(field.NameInView, billedRecurring, history, billedAssignmentAccount))
            Else
              strSql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            End If

            isNotFirst = True
          Next

          ' Join order matters here. BilledHistory is inner joined to the recurring rows first,
          ' and that pair is then right joined to the assigned items. An assigned item with no
          ' billed recurring row therefore still appears, with NULL billing columns.
          strSql.Append(FROM)

          ' Inner Join BilledHistory for last run and the billed rate pricing history
          strSql.Append(
            ADOMod.SQLInnerJoin(
              history.TableName,
              history.Fn(BilledHistory.Fields.GUID),
              billedRecurring.TableName,
              billedRecurring.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID),
              True,
              Nothing,
              False
            )
          )

          'Right Join EquipmentServiceBilledRecurring with equipmentServiceAssignedItem to get billed recurring items that exist
          'in the assigned items.
          strSql.Append(
            ADOMod.SQLRightOuterJoin(
              billedRecurring.TableName,
              billedRecurring.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID),
              assignedItem.TableName,
              assignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID),
              False,
              Nothing
            )
          )


          ' Outer join to elect billing account office information from the assignment account
          strSql.Append(
            " LEFT OUTER JOIN " &
            ADOMod.SQLInnerJoin(
              assignment.TableName,
              assignment.Fn(BilledAssignment.Fields.GUID),
              billedAssignmentAccount.TableName,
              billedAssignmentAccount.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID),
              True,
              Nothing,
              False
            ) &
            [ON] &
            assignedItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, True) & EQUAL &
            assignment.Fn(BilledAssignment.Fields.GUID, True)
          )

          ' Adding the recurring row's BilledAssignmentAccountGUID to the grouping gives an item
          ' billed to two accounts two rows, even though that column is not selected.
          strSql.Append(View.CreateGroupByClause(ViewFields, databaseType))
          ' This comma assumes CreateGroupByClause ends with a column name.
          strSql.Append(",")
          strSql.Append(billedRecurring.Fn(EquipmentServiceBilledRecurring.Fields.BilledAssignmentAccountGUID, True))

          Return strSql.ToString
        End Get
      End Property
    End Class
  End Class
End Namespace
