' Reads a client data file either through an OLE DB connection or, when the connection string
' names the Infragistics provider, through InfragisticsExcelVirtualDriver. The mode flag is
' recomputed from the connection string in the constructor and in the ConnectionString setter.
' OpenConnection must run before Fill, ExecuteQuery or GetSchemaTables. Writes and schema lookups
' go only through the OLE DB connection.
Imports System.Data.OleDb
Namespace ClientDB
Public Class ClientDBHelper

    Dim m_ConnString As String

    Dim m_OleDBConn As OleDbConnection
    Dim m_IsInfragistics As Boolean
    Dim m_InfragisticsExcel As InfragisticsExcelVirtualDriver

    Sub New(Byval connString As String)
        m_ConnString = connString
        DetermineIfInfragistics()
    End Sub

    Public Property ConnectionString As String
        Get
            Return m_ConnString
        End Get
        Set(value As String)
            m_ConnString = value
            ' Only the flag changes here; an already open connection or driver is kept, so call
            ' OpenConnection again after changing the string.
            DetermineIfInfragistics()
        End Set
    End Property

    Public Sub OpenConnection()
        Try
            If m_IsInfragistics Then
                ' No connection is opened; the driver constructor reads the file named by the
                ' DataSource part of the string.
                m_InfragisticsExcel = New InfragisticsExcelVirtualDriver(m_ConnString)
            Else
                m_OleDBConn = New OleDbConnection(m_ConnString)
                m_OleDBConn.Open()

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub CloseConnection()
        Try
            If Not m_IsInfragistics OrElse m_OleDBConn IsNot Nothing Then
                m_OleDBConn.Close()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' dt is ByRef because the Infragistics driver treats the query as a sheet name and can replace
    ''' dt with a new table, while the OLE DB adapter fills the caller's table in place.
    ''' </summary>
    Public Sub Fill(strQuery As String, ByRef dt As DataTable)
        If m_IsInfragistics Then
            m_InfragisticsExcel.Fill(strQuery, dt)
        Else
            Dim oADapter As New OleDbDataAdapter(strQuery, m_OleDBConn)
            If oADapter.SelectCommand IsNot Nothing Then
                ' CommandTimeout is in seconds, so 30000 allows about 8.3 hours.
                oADapter.SelectCommand.CommandTimeout = 30000
            End If
            oADapter.Fill(dt)
        End If
    End Sub

    ''' <summary>
    ''' To be executed as Server to Client for e.g. inserts, updates, deletes 
    ''' </summary>
    Public Function ExecuteQuery(strQuery As String) As Integer
        If m_IsInfragistics Then
            Throw New Exception("Infragistics DML operations not implemented !!!")
        Else
            Dim oCMD As OleDbCommand = New OleDbCommand(strQuery, m_OleDBConn)
            oCMD.CommandTimeout = 30000
            Return oCMD.ExecuteNonQuery()
        End If
    End Function

    ''' <summary>
    ''' Returns the schema tables found in the file, which typically are the worksheet names.
    ''' </summary>
    Public Function GetSchemaTables() As DataTable
        Return m_OleDBConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
    End Function

    Private Sub DetermineIfInfragistics()
        If InfragisticsExcelVirtualDriver.IsProviderInfragistics(m_ConnString) Then
            m_IsInfragistics = True
        Else
            m_IsInfragistics = False
        End If
    End Sub
End Class


End Namespace
