' Describes the columns of the AssignedInventoryFutureSummary result, which are four Integer
' counts and three Decimal totals. It exposes them through a name lookup, a lazily built field
' collection and an empty DataTable with matching columns. GetFields is the only place fields are
' created; DbFields caches its result, and DbFieldItem and BuildTable read through that cache.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Public Class AssignedInventoryFutureSummary

        ''' <summary>
        ''' Each member's name is also its column name. GetFields must add a field for every member,
        ''' or DbFieldItem finds no entry for it.
        ''' </summary>
        Enum Fields
            'Row index fields
            Account_Count
            Equipment_Count
            Assignment_Count
            Site_Count
            Total_One_Time_Charges
            Total_Recurring_Charges
            Total_Quantity

        End Enum

        Private m_dbFields As DBFieldCollection
        Public Const TblName As String = "AssignedInventoryFutureSummary"
        ''' <summary>
        ''' Returns the member name as text, e.g. Total_One_Time_Charges, or "Total One Time
        ''' Charges" when removeUnderscores is True.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, _
        Optional ByVal removeUnderscores As Boolean = False) As String
            Get
                If removeUnderscores Then
                    Return Replace(whichField.ToString, "_", Space(1))

                End If
                Return whichField.ToString
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            Dim fieldCollection As New DBFieldCollection
            fieldCollection.Add(New DBField(Me.TableName, Fields.Account_Count.ToString, True, GetType(Integer)))
            fieldCollection.Add(New DBField(Me.TableName, Fields.Equipment_Count.ToString, True, GetType(Integer)))
            fieldCollection.Add(New DBField(Me.TableName, Fields.Assignment_Count.ToString, True, GetType(Integer)))
            fieldCollection.Add(New DBField(Me.TableName, Fields.Site_Count.ToString, True, GetType(Integer)))
            fieldCollection.Add(New DBField(Me.TableName, Fields.Total_One_Time_Charges.ToString, True, GetType(Decimal)))
            fieldCollection.Add(New DBField(Me.TableName, Fields.Total_Recurring_Charges.ToString, True, GetType(Decimal)))
            fieldCollection.Add(New DBField(Me.TableName, Fields.Total_Quantity.ToString, True, GetType(Decimal)))

            Return fieldCollection
        End Function

        Public ReadOnly Property DbFields As DBFieldCollection
            Get
                ' The collection is built on first access and then reused, so every caller gets
                ' the same collection instance.
                If m_dbFields Is Nothing Then
                    m_dbFields = GetFields()
                End If
                Return m_dbFields
            End Get
        End Property

        Public ReadOnly Property DbFieldItem(ByVal whichField As Fields) As DBField
            Get
                Return DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        Public Function BuildTable() As DataTable
            Dim tbl As New DataTable(Me.TableName)
            'Add all the columns.
            For Each dbFld As DBField In DbFields
                ' Columns follow the collection's order and each field's NameInView and DataType,
                ' so the table matches GetFields exactly.
                tbl.Columns.Add(dbFld.NameInView, dbFld.DataType)
            Next
            Return tbl
        End Function

    End Class
End Class
End Namespace
