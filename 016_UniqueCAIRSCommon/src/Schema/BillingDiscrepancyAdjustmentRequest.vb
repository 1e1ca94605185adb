' Describes the database table that records discrepancy adjustment requests: its column list, a
' unique constraint on GUID, two action class names, a category, and a helper that lets another
' table point a foreign key at its GUID. Column definitions are built once per instance, the first
' time DBFields is read, and then reused. DBFieldItem looks a column up by the name of a Fields
' member, so each member must have a column of the same name.
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' The purpose of this table is to record requests from Cairs.net for discrepancy adjustments.
''' We need to keep a record of what was requested, to keep an eye on the status of the 
''' request, and to ensure that Cairs.net has a record of everything it has requested.
''' </summary>
Partial Public Class BillingDiscrepancyAdjustmentRequest
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

    ''' <summary>
    ''' Each member's name is also its column name. GetFields registers columns under
    ''' Fields.X.ToString, and DBFieldItem and Fn turn a member back into that same string, so
    ''' renaming a member renames the column.
    ''' </summary>
    Public Enum Fields
        GUID
        From_Billing_End_Date
        To_Billing_End_Date
        Apply_Adjustments_On_Next_Bill
        Note
        Last_Status
    End Enum

    ''' <summary>
    ''' A new MetaSchemaProperties with the two action class names is built on every call, so a
    ''' caller that changes the result does not affect later calls.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ClassNames = New Meta.DBSchema.MetaSchemaProperties()
        ClassNames.ActionClass.Add("BillingAccount")
        ClassNames.ActionClass.Add("BillExecution")
        Return ClassNames
    End Function 'GetMetaProperties 

    ReadOnly Property Category As String Implements IClsBetaSchema.Category
        Get
            Return "BillDiscrepancy"
        End Get
    End Property

    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields with a new collection and fills it in Fields order. DBFields calls it
    ''' only while m_DbFields is Nothing, so the definitions are built once per instance.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Dim Fld As DBField
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , CType(0, DbFieldDefault)))
        m_DbFields.Add(New DBField(TableName, Fields.From_Billing_End_Date.ToString, True, GetType(Date), , , , , , "The billing end date to start searching for discrepancies."))
        m_DbFields.Add(New DBField(TableName, Fields.To_Billing_End_Date.ToString, True, GetType(Date), , , , , , "The billing end date to stop searching for discrepancies."))
        m_DbFields.Add(New DBField(TableName, Fields.Apply_Adjustments_On_Next_Bill.ToString, True, GetType(Boolean), , , , , , "Determines whether or not the discrepancies found should be corrected in the next billing cycle."))
        m_DbFields.Add(New DBField(TableName, Fields.Note.ToString, False, GetType(String), , , , , , "Extra information that the user may wish to include."))
        ' Last_Status is stored as a Byte and takes its dropdown choices from the Status enum type
        ' passed here. Its stored numbers are therefore that enum's values.
        Fld = New DBField(TableName, Fields.Last_Status.ToString, True, GetType(Byte), , DbFieldDefault.Empty, , , , "The last status reported by CES.", , _
                                New DBField.DropdownManagerClass(GetType(DTO.Table.BillingDiscrepancyAdjustmentRequest.Status)))
        m_DbFields.Add(Fld)
        Return m_DbFields
    End Function
    ''' <summary>
    ''' The first read builds the column definitions, and later reads return the same collection.
    ''' Every lookup through DBFieldItem goes through here.
    ''' </summary>
    ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Adds one unique constraint on the GUID column of the table named TableName. That table must
    ''' already be in dsNew.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                          New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'There are no key relationships for this table.
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'We aren't going to create any indexes. As of 10-13-09, we haven't
        'determined any need for an index
    End Sub

    ''' <summary>
    ''' Example: Me(Fields.Note) looks up "Note" in DBFields, building the collection first if it
    ''' has not been built yet.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' The name comes straight from the enum, without reading DBFields. For example,
    ''' Fn(Fields.Note, True) gives TableName followed by ".Note".
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = String.Concat(TableName, ".", Fn)
        End Get
    End Property

    ReadOnly Property Description As String
        Get
            Return "When billed charges of any type were applied to the wrong account because of incorrect billing information " & _
                "that was in the system but has been corrected, then requests are added to this table from cairs.net to find charges " & _
                "that need to be corrected with an option to apply necessary adjustments in the next billing cycle."
        End Get 'Description 
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Because the method is Shared, callers need no instance. It creates one only to read
    ''' TableName and the GUID column name. It then passes the other table and its column, together
    ''' with this table's name and GUID column and the given delete and update rules, to
    ''' ADOMod.CreateForeignKey.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                   ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, _
                                   ByVal UpdateRule As System.Data.Rule)
        ' Create a BillingDiscrepancyAdjustmentRequest object to use its properties and function 
        Dim ThisTable As New BillingDiscrepancyAdjustmentRequest
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ThisTable.TableName, p_GUIDFieldToRelate, ThisTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

End Class
End Namespace
