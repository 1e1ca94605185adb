' Provides one schema test per CAIRS database view, each comparing the view's columns in the
' database with the fields its definition declares in code. GetQueryMethods gets the view
' definitions through TableCreationManagement.ReturnAllCAIRSViews and wraps each in a
' ViewQueryMethod. The testing framework later calls each wrapper's QueryMethodTestCallBack. A
' column declared in code but missing from the view raises an exception. Type mismatches and extra
' database columns only make the test return False with the messages in ErrorMessage.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.Framework.Testing
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports System.Text
Imports System.Configuration

Public Class SchemaTests
    Implements IQueryMethodTest

    Public Class ViewQueryMethod
        Inherits QueryMethod

        Private m_View As IClsDatabaseView

        Public Sub New(p_View As IClsDatabaseView)
            Me.TestName = "View : " & p_View.ViewName
            ' The framework calls this callback, which compares against the view stored below.
            Me.CallBackFunction = AddressOf QueryMethodTestCallBack
            m_View = p_View
        End Sub

        Public Function QueryMethodTestCallBack(tf As Framework.Testing.TestingFramework, result As Framework.Testing.QueryMethodTestResult) As Boolean
            Dim connectionString As String
            ' The framework's connection string is used when given; otherwise the default DAO
            ' connection string is used.
            If Not String.IsNullOrEmpty(tf.ConnectionString) Then
                connectionString = tf.ConnectionString
            Else
                connectionString = CoreBase.Root.DAOCore.DAOSettings.GetDefaultConnectionString()
            End If

            Dim builder As New StringBuilder
            Dim criticalError As Boolean = False

            Dim selectQuery As String = "select * from " & m_View.ViewName
            Using connection As New SqlConnection(connectionString)
                Using adapter As New SqlDataAdapter(selectQuery, connection)
                    Dim dt = New DataTable
                    ' FillSchema with SchemaType.Source reads only column metadata, no rows, and
                    ' opens and closes the connection itself.
                    adapter.FillSchema(dt, SchemaType.Source)

                    ' Every column matched to a code field is removed from this set, so whatever
                    ' remains afterwards is reported as an extra column.
                    Dim DBColumns As New HashSet(Of DataColumn)
                    For Each DB_Column_Name As DataColumn In dt.Columns
                        DBColumns.Add(DB_Column_Name)
                    Next

                    For Each viewField As DBField In m_View.ViewFields
                        If dt.Columns.Contains(viewField.NameInView) Then
                            Dim DBColumn As DataColumn = dt.Columns(viewField.NameInView)
                            DBColumns.Remove(DBColumn)
                            ' Type objects are compared by reference, e.g. Int32 in code against
                            ' Int64 in the view is reported as a warning.
                            If DBColumn.DataType IsNot viewField.DataType Then
                                builder.Append(String.Format("Data Type Mismatch (warning) : Column '{0}' is of type '{1}' in code, but '{2}' in DB for the view '{3}'.", viewField.NameInView, viewField.DataType, DBColumn.DataType, m_View.ViewName))
                                builder.Append(vbCrLf)
                            End If
                        Else
                            criticalError = True
                            builder.Append(String.Format("Missing Column : '{0}' present in code, but not found in view '{1}'.", viewField.NameInView, m_View.ViewName))
                            builder.Append(vbCrLf)
                        End If
                    Next

                    For Each DB_Column_Name As DataColumn In DBColumns
                        builder.Append(String.Format("Extra Column (warning) : '{0}' found in the view '{1}', but not found in code.", DB_Column_Name.ColumnName, m_View.ViewName))
                        builder.Append(vbCrLf)
                    Next
                End Using
            End Using
            ' No messages means a pass. Any missing column throws with the full text, warnings
            ' included. Otherwise the test returns False with the warnings.
            If builder.Length > 0 Then
                If criticalError Then
                    Throw New Exception(builder.ToString())
                End If
                result.ErrorMessage = builder.ToString()
                Return False
            Else
                Return True
            End If
        End Function
    End Class

    Public Function GetQueryMethods() As IEnumerable(Of QueryMethod) Implements IQueryMethodTest.GetQueryMethods
        Dim cairsViews As New List(Of QueryMethod)
        Dim dtype As New Utilities.DBField.EnumDBType
        Dim CairsViewsDBDef_ht As Collections.Hashtable = Nothing

        ' CairsViewsDBDef_ht starts as Nothing and is iterated after this call, so the call is
        ' relied on to fill it with the view definitions.
        Utility.TableCreationManagement.ReturnAllCAIRSViews(dtype, Nothing, Nothing, CairsViewsDBDef_ht)


        For Each item As Object In CairsViewsDBDef_ht.Values
            Dim view As IClsDatabaseView = CType(item, IClsDatabaseView)
            cairsViews.Add(New ViewQueryMethod(view))
        Next
        Return cairsViews
    End Function
End Class
