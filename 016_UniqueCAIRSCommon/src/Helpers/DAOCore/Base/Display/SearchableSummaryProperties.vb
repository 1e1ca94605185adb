Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Search

Namespace Helpers.DAOCore.Base.Display

  ''' <summary>
  ''' Entry point that wraps a ModelState as an ISearchableSummary.
  ''' </summary>
  Public Class SearchableSummaryProperties

    Public Shared Function CreateFromModelState(p_modelState As ModelState) As ISearchableSummary
      Return New SummaryFromModelState(p_modelState)
    End Function

    Private Class SummaryFromModelState
      Implements ISearchableSummary

      Private m_modelState As Unique.Utilities.ModelState

      Private m_lstSelect As List(Of ISelectField)
      Private m_lstUserGroupBy As List(Of ISelectField)
      Private m_lstAdditionalSelectFields As List(Of ISelectField)

      ''' <summary>
      ''' Constructor
      ''' </summary>
      ''' <param name="p_modelState"></param>
      Friend Sub New(p_modelState As Unique.Utilities.ModelState)

        m_modelState = p_modelState

      End Sub

      ''' <summary>
      ''' this is only applicable if 1) model state hashtable contains an entry called "Summary_GroupByField" AND
      ''' 2) "Summary_IsRequested" was set to true;  if this value is not present (such as tx-investigation), we will never produce a summary
      ''' </summary>
      Public ReadOnly Property HasSummary As Boolean Implements ISearchableSummary.HasSummary
        Get
          ' A summary needs both the "Summary_GroupByField" entry and a true
          ' "Summary_IsRequested". Without the first entry, the second is not read.
          If Not m_modelState.HashTable.Contains("Summary_GroupByField") Then Return False
          Return ConvHelper.TryBoolean(m_modelState.HashTable("Summary_IsRequested"), False)
        End Get
      End Property

      ''' <summary>
      ''' Builds the SelectField list. Does not add Search conditions or Other fields
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property SelectFieldList As List(Of ISelectField) Implements ISearchableSummary.SelectFieldList
        Get
          ' Built once and cached, in this order: group-by fields, then any additional fields,
          ' then a COUNT(*) column named by TotalFieldName, always last. Only the
          ' AdditionalSelectFields setter clears this cache.
          If m_lstSelect Is Nothing Then

            ' Add Group By Fields
            m_lstSelect = New List(Of ISelectField)
            For Each s As ISelectField In UserGroupByList
              m_lstSelect.Add(s)
            Next

            ' Add all fields that have been previously determined
            If AdditionalSelectFields IsNot Nothing Then
              For Each s As ISelectField In AdditionalSelectFields
                m_lstSelect.Add(s)
              Next
            End If
            ' Add Total to end
            m_lstSelect.Add(SelectField.Create("*", Me.TotalFieldName, _
                                            SQLAggregateFunction.Count))
          End If
          Return m_lstSelect
        End Get
      End Property

      ''' <summary>
      ''' Creates List of group by fields from the model state
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property UserGroupByList As List(Of ISelectField) Implements ISearchableSummary.UserGroupByList
        Get
          ' Read once from the model state and cached, so later changes to "Summary_GroupByField"
          ' are not seen by this instance.
          If m_lstUserGroupBy Is Nothing Then
            m_lstUserGroupBy = New List(Of ISelectField)

            ' Add only Group by fields
            Dim strGroupBy As String = StringManip.ObjectToString(m_modelState.HashTable("Summary_GroupByField"))
            If strGroupBy <> String.Empty Then
              ' Entries are used as written, without trimming. For example, "Region,Status" yields
              ' two group-by fields, Region and Status.
              Dim s() As String = Split(strGroupBy, ",")
              For Each t As String In s
                m_lstUserGroupBy.Add(SelectField.CreateMatching(t, SQLAggregateFunction.None))
              Next
            End If
          End If
          Return m_lstUserGroupBy
        End Get
      End Property

      ''' <summary>
      ''' Fields in addition to Group By and user select list
      ''' </summary>
      ''' <remarks></remarks>
      Public Property AdditionalSelectFields As List(Of ISelectField) Implements ISearchableSummary.AdditionalSelectFields
        Get
          Return m_lstAdditionalSelectFields
        End Get
        Set(value As List(Of ISelectField))
          m_lstAdditionalSelectFields = value
          ' Clearing the cached select list makes the next SelectFieldList read include the new
          ' fields.
          m_lstSelect = Nothing
        End Set
      End Property

      ''' <summary>
      ''' Name of Total field.  (Total_Records is stored in a constant in TABLE_Schema_DisplaySummary; however
      ''' we want to use a Unique Name for our column)
      ''' </summary>
      Public ReadOnly Property TotalFieldName As String
        Get
          Return Schema.GeneralSummary.Fields.Total_Records.ToString()
        End Get
      End Property

      ''' <summary>
      ''' Creates all search group items for the group by fields based on the ModelState hashtable values
      ''' </summary>
      ''' <remarks></remarks>
      Public Function GetGroupBySearch() As Unique.Utilities.Search.Group Implements ISearchableSummary.GetGroupBySearch
        ' Conditions are joined with AND. With no group-by fields the group stays empty.
        Dim grp As New Unique.Utilities.Search.Group(SearchOperator.[AND])
        For Each s As ISelectField In Me.UserGroupByList
          ' A group-by field with no model-state entry adds no condition, so the filter covers
          ' only the fields that have values.
          If Not m_modelState.HashTable.Contains(s.FieldExpression) Then
            ' Strange error - may happen when user types in initial search fields incorrectly
            '  and we get all weird syntax errors. System should still handle this in a graceful way.
            ' Just ignore this
            Continue For
          End If
          Dim oVal As Object = m_modelState.HashTable(s.FieldExpression)
          ' A NULL value needs an IS comparison, because an equality test against NULL never
          ' matches a row.
          If oVal Is DBNull.Value Then
            grp.AddItemToSearch(New Unique.Utilities.Search.Item(s.FieldExpression, _
                                                                 " IS ", _
                                                                DBNull.Value, DbType.Object))
          ElseIf oVal.GetType Is GetType(String) Then
            grp.AddItemToSearch(New Unique.Utilities.Search.Item(s.FieldExpression, _
                                                                 "=", _
                                                                 oVal, DbType.String))
          Else
            grp.AddItemToSearch(New Unique.Utilities.Search.Item(s.FieldExpression, _
                                                                "=", _
                                                                oVal, Unique.Utilities.Search.DBTypeConverter.ConvertToDbType(oVal.GetType())))
          End If

        Next
        Return grp
      End Function

    End Class

  End Class

End Namespace
