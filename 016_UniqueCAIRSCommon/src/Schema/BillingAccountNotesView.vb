' Builds the SQL for a view that lists each billing account's notes, adding each note's category
' and the account's site where they exist. The select clause comes from ViewFields, which is
' cached in m_DbFields on first access. The joins come from a ViewSchema instance holding the
' source schemas. DAOSqlJoin writes them into the same StringBuilder right after FROM.
Imports Unique.CoreBase.Root.DAOCore
Imports System.Text
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class BillingAccountNotesView
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' The select clause must be appended before the joins, since DAOSqlJoin writes into this
      ''' same builder and everything it adds has to follow FROM.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim selectQuery As New StringBuilder(1024)
          'select clause
          selectQuery.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

          'FROM section of sql statement 
          selectQuery.Append(FROM)

          Dim SchemaRef As New BillingAccountNotesView.ViewSchema
          Dim join As New DAOSqlJoin(selectQuery)

          ' Inner join: only notes whose RelatedRecordGUID equals an account GUID appear, and
          ' accounts with no notes are left out.
          join.AddInnerJoin(SchemaRef.BillingAccount.TableName, SchemaRef.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, False), SchemaRef.BillingAccountNotes.TableName, SchemaRef.BillingAccountNotes.Fn(Schema.Note.Fields.RelatedRecordGUID, False), True, Nothing, False)
          ' The left join keeps notes that have no category, with their category columns null.
          join.AddLeftOuterJoin(SchemaRef.BillingAccountNotes.TableName, SchemaRef.BillingAccountNotes.Fn(Schema.Note.Fields.CategoryGUID, False), SchemaRef.BillingAccountNoteCategory.TableName, SchemaRef.BillingAccountNoteCategory.Fn(Schema.NoteCategory.Fields.GUID, False), False, Nothing, False)
          ' Sites hang off the account through BillingAccountSiteAssoc, so an account linked to
          ' two sites repeats each of its notes twice, once per site.
          join.AddLeftOuterJoin(SchemaRef.BillingAccount.TableName, SchemaRef.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, False), SchemaRef.BillingAccountSiteAssoc.TableName, SchemaRef.BillingAccountSiteAssoc.Fn(Schema.BillingAccountSiteAssoc.Fields.BillingAccountGUID, False), False, Nothing, False)
          join.AddLeftOuterJoin(SchemaRef.BillingAccountSiteAssoc.TableName, SchemaRef.BillingAccountSiteAssoc.Fn(Schema.BillingAccountSiteAssoc.Fields.SiteGUID, False), SchemaRef.Site.TableName, SchemaRef.Site.Fn(Schema.Site.Fields.GUID, False), False, Nothing, False)

          ' Return the SQL select statement created so far
          Return selectQuery.ToString()
        End Get
      End Property


      ''' <summary>
      ''' Qualified names use the fixed 'BillingAccountNotesView.' prefix.
      ''' </summary>
      Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "BillingAccountNotesView." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property
      ''' <summary>
      ''' Looks up by enum name in the cached list.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class


  End Class
End Namespace
