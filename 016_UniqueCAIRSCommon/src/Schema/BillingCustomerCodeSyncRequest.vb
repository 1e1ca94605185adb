' Defines a small table of sync requests, each row holding a customer code's GUID and the date and
' time of the request. GetFields builds both columns, and DBFields caches them on first read.
' CreateTableConstraints makes CustomerCodeGUID unique, so each customer code has at most one
' request row. CreateForeignKeyConstraints ties that column to the customer code table's GUID with
' cascading delete and update.
Option Strict On
Option Explicit On

Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Data

Namespace Schema
  Partial Public Class BillingCustomerCodeSyncRequest

    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


    Public Enum Fields

      CustomerCodeGUID
      Request_Date

    End Enum

#Region "Table Definition"
    ''' <summary>
    ''' Used as the DataSet table name, and as the prefix Fn adds when IncludeTableInName is True.
    ''' </summary>
    Public Const TblName As String = "BillingCustomerCodeSyncRequest"

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

      Dim props As New MetaSchemaProperties

      'Determine assigned to displays
      props.ActionClass.Add("BillingAccount")
      ' Both the billing account and the customer code action classes are registered for this
      ' table.
      props.ActionClass.Add("BillingCustomerCode")

      Return props
    End Function

    Private Function GetFields() As Utilities.DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' Both columns pass True as the third argument. The GUID column must match an existing
      ' customer code GUID because of the relation set up in CreateForeignKeyConstraints.
      m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), , DbFieldDefault.EmptyString, , , , "Relates to the customer code that has account information to sync with related items."))

      m_DbFields.Add(New DBField(TableName, Fields.Request_Date.ToString, True, GetType(DateTime), , DbFieldDefault.EmptyString, , , , "The date and time of the request."))

      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      Dim dtNew As DataTable = dsNew.Tables(TableName)

      ' Only CustomerCodeGUID is unique, so the constraint rejects a second request row for the
      ' same customer code.
      CreateUNIQUEConstraint(dtNew, Fn(Fields.CustomerCodeGUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Cascade on both rules means deleting a customer code deletes its request row, and a
      ' changed customer code GUID is carried into that row.
      BillingCustomerCode.RelateToGUID(dsNew, Me.TableName, Fn(BillingCustomerCodeSyncRequest.Fields.CustomerCodeGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Fn = WhichField.ToString

        If IncludeTableInName = True Then
          Fn = TableName & "." & Fn
        End If
      End Get
    End Property

#End Region

    Public ReadOnly Property Description() As String
      Get
        Return "Enter table description"
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

  End Class
End Namespace
