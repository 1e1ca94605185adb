' Describes a database user by name together with the fixed database roles granted to that user.
Imports System.ComponentModel.DataAnnotations

Namespace Root.DAOCore.DDL.Component
Public Class DatabaseUser

    Public Name As String
    ''' <summary>
    ''' The list is not created here, so it stays Nothing until a caller assigns one.
    ''' </summary>
    Public DBPermissions As List(Of EnumDBPermission)

    ''' <summary>
    ''' Define rights of user
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EnumDBPermission As Integer
        ''' <summary>
        ''' The member names spell the SQL Server fixed database role names exactly, so ToString
        ''' gives the role name.
        ''' </summary>
        db_accessadmin
        db_backupoperator
        db_datareader
        db_datawriter
        db_ddladmin
        db_denydatareader
        db_denydatawriter
        db_owner
        db_securityadmin
    End Enum


End Class
End Namespace
