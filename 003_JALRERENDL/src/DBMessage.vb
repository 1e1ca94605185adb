''' <summary>
''' Turns EnumDBMsg codes into message text and exceptions for DBConnection: ErrorMsg builds the
''' text, and ThrowError raises NotImplementedException for a missing provider and Exception
''' otherwise. The provider guards in DBConnection call ThrowError.
''' </summary>
Public Class DBMessage
    Enum EnumDBMsg
        'General errors
        DataProviderNotImplemented
        MethodNotImplementedForThisDataProvider
    End Enum

    Shared ReadOnly Property ErrorMsg(ByVal WhichMsg As EnumDBMsg, Optional ByVal CustomMessage As String = "") As String
        Get
            Dim strRet As String = ""

            Select Case WhichMsg

                Case EnumDBMsg.DataProviderNotImplemented
                    strRet = "The requested data provider is not implemented "

                Case EnumDBMsg.MethodNotImplementedForThisDataProvider
                    strRet = "This Method is not implemented for this data provider "

                Case Else
                    strRet = "Unknown application-defined error in UCUtility.dll (DBConnection) "

            End Select
            ' CustomMessage is appended after the trailing space, so
            ' ErrorMsg(MethodNotImplementedForThisDataProvider, "X") ends with "provider X".
            Return strRet & CustomMessage
        End Get
    End Property

    Public Shared Sub ThrowError(ByVal WhichError As EnumDBMsg)
        Select Case WhichError
            Case EnumDBMsg.DataProviderNotImplemented
                Throw New System.NotImplementedException(ErrorMsg(WhichError))
            Case Else
                Throw New System.Exception(ErrorMsg(WhichError))
        End Select
    End Sub

    Public Shared Function SQLGetProfileFieldSelectQuery(ByVal DBType As DBConnection.EnumDBType, ByVal DisplayID As Integer) As String
        ' Oracle and SQL Server throw NotImplementedException; only MSAccess and ODBC go past this
        ' point.
        Select Case DBType
            Case DBConnection.EnumDBType.MSAccess

            Case DBConnection.EnumDBType.Oracle
                ThrowError(EnumDBMsg.DataProviderNotImplemented)
            Case DBConnection.EnumDBType.SQLServer
                ThrowError(EnumDBMsg.DataProviderNotImplemented)
        End Select

        Dim sql As String = "Select * From ProfileFieldOrder"
        Dim oda As New OleDb.OleDbDataAdapter


    End Function

End Class
