' Defines the table that links supervising managers to billing customer codes; each row pairs one
' manager GUID with one customer code GUID under its own record GUID. GetFields builds the
' three-column definition and DBFields caches it. The constraint, foreign-key and index methods
' then add schema objects to a DataSet table named TableName, using column names from Fn.
Imports System.Data
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class SupervisingManagerCustomerCodeAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim e As New MetaSchemaProperties
        e.ActionClass.Add("Subscribers")
        e.ActionClass.Add("SupervisingManager")
        e.ActionClass.Add("BillingCustomerCode")
        Return e
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Stores the collection in m_DbFields as well as returning it. Only CustomerCodeGUID gets a
    ''' relationship object; SupervisingManagerGUID carries only a description, and its link to the
    ''' manager table is made in CreateForeignKeyConstraints.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.AddItem(New DBField(TableName, Fields.GUID.ToString, , GetType(Guid)))

        m_DbFields.AddItem(New DBField(TableName, Fields.SupervisingManagerGUID.ToString, , GetType(Guid), p_fieldDescription:="Relates to the TCO."))
        m_DbFields.AddItem(New DBField(TableName, Fields.CustomerCodeGUID.ToString, 
                       , 
                       GetType(Guid), 
                       ,,BillingCustomerCode.GUIDRelationship(), 
                       p_fieldDescription:="Relates to the customer code."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ' The two-column unique constraint lets a given manager and customer code be paired at
        ' most once, while either one may still appear in many rows.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SupervisingManagerGUID), Fn(Fields.CustomerCodeGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade for each parent, unlike the Rule.None used by the
        ' billing association table.
        SupervisingManager.RelateToGUID(dsNew, TableName, Fn(Fields.SupervisingManagerGUID), Rule.Cascade, Rule.Cascade)
        BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index is non-unique because one customer code can be linked to many managers.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.CustomerCodeGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim Fieldname As String
            ' Unlike the other schemas, Fn returns the enum member name itself rather than the
            ' field's PermName, so it never touches DBFields and column names always equal the
            ' enum names. For example, Fn(Fields.CustomerCodeGUID, True) gives TableName followed
            ' by ".CustomerCodeGUID".
            Fieldname = WhichField.ToString
            If IncludeTableInName = True Then Fieldname = String.Concat(Me.TableName, ".", Fieldname)
            Return Fieldname
        End Get
    End Property


    Public ReadOnly Property Description As String
        Get
            Return "Relates Supervising Managers to customer codes"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public Enum Fields
        GUID
        SupervisingManagerGUID
        CustomerCodeGUID
    End Enum
End Class

End Namespace
