' Generates T-SQL text that creates and drops stored procedures. StoredProcedureBase holds the
' keyword constants and the parameter list, and assembles the CREATE PROCEDURE text from two
' overridable hooks: one fills Parameters and is run by the constructor, the other returns the
' procedure body. StoredProcedureBase(Of T) turns enum members into parameter names, so each
' subclass names its parameters through an enum. StoredProcedureParameter renders one "@name
' type(length)" declaration for the header.
Imports Unique.Utilities
Imports System.Text
Imports Unique.Utilities.Extensions
Imports Unique.Cairs.CSV.StaticFieldDescriptions
Imports System.Collections.Generic

Namespace Schema
    Partial Public NotInheritable Class StoredProcedure

        Private Sub New()
        End Sub

        Public MustInherit Class StoredProcedureBase
            Public Const [DECLARE] = "DECLARE"
            Public Const [SET] = "SET"
            Public Const [EXEC] = "EXEC"
            Public Const CREATEPROCEDURE = "CREATE PROCEDURE"
            Public Const WITHENCRYPTION = "WITH ENCRYPTION"
            Public Const [AS] = "AS"
            Public Const BEGIN = "BEGIN"
            Public Const [END] = "END"

            ''' <summary>
            ''' Field initialisers run before the constructor body, so this list already exists when
            ''' the constructor calls FillStoredProcedureParameterCollection.
            ''' </summary>
            Private m_parameters As New List(Of StoredProcedureParameter)
            Protected MustOverride Function GetStoredProcedureStatements() As String
            Protected MustOverride Sub FillStoredProcedureParameterCollection()
            MustOverride ReadOnly Property ProcedureName As String

            ''' <summary>
            ''' The override called here runs before the subclass's own field initialisers and
            ''' constructor body, so it must not depend on subclass instance fields.
            ''' </summary>
            Public Sub New()
                FillStoredProcedureParameterCollection()
            End Sub

            Public Function GetDeclareVariable(ByVal variableName As String, ByVal dbType As SqlDbType, Optional ByVal length As Integer = 255) As String
                Dim var = String.Empty
                If variableName.Contains("@") Then
                    var = variableName
                Else
                    var = "@" & variableName
                End If

                Select Case dbType
                    Case SqlDbType.Text
                        Return String.Format("{0} {1} {2}(max)", [DECLARE], var, SqlDbType.VarChar)
                    Case SqlDbType.NText
                        Return String.Format("{0} {1} {2}(max)", [DECLARE], var, SqlDbType.NVarChar)
                    Case SqlDbType.VarChar, SqlDbType.NVarChar, SqlDbType.NChar, SqlDbType.Char
                        If length = 0 Then
                            Return String.Format("{0} {1} {2}(max)", [DECLARE], var, dbType)
                        Else
                            Return String.Format("{0} {1} {2}({3})", [DECLARE], var, dbType, length)
                        End If
                    Case Else
                        Return String.Format("{0} {1} {2}", [DECLARE], var, dbType)
                End Select
            End Function

            Public Function GetSetVariable(ByVal variableName As String, ByVal value As String) As String
                Dim var = String.Empty
                If variableName.Contains("@") Then
                    var = variableName
                Else
                    var = "@" & variableName
                End If

                Return String.Format("{0} {1} = ({2})", [SET], var, value)
            End Function

            Public Function GetExecStatement(statement As String) As String
                Return String.Format("{0}({1})", [EXEC], statement)
            End Function

            ''' <summary>
            ''' Produces "CREATE PROCEDURE [name] p1,p2 WITH ENCRYPTION AS BEGIN body END" on one
            ''' line. Declarations are joined by commas with none after the last. With no
            ''' parameters, the name is followed directly by WITH ENCRYPTION.
            ''' </summary>
            Public Overridable Function GetStoredProcedureText() As String
                Dim sb As New StringBuilder
                sb.Append(String.Format("{0} [{1}] ", CREATEPROCEDURE, ProcedureName))
                For i As Integer = 0 To Parameters.Count - 1
                    sb.Append(Parameters(i).GetParameterDeclaration)
                    If (i < Parameters.Count - 1) Then
                        sb.Append(",")
                    End If
                Next
                sb.Append(String.Format(" {0} ", WITHENCRYPTION))
                sb.Append(String.Format(" {0} {1} ", [AS], BEGIN))
                sb.Append(" " & GetStoredProcedureStatements() & " ")
                sb.Append([END])

                Return sb.ToString
            End Function

            Public Overridable Function GetDeleteStoredProcedureCommand() As String
                Return String.Format("DROP PROCEDURE {0}", ProcedureName)
            End Function

            ''' <summary>
            ''' Returns the live list, so what FillStoredProcedureParameterCollection adds appears
            ''' in the header in the order it was added.
            ''' </summary>
            Public ReadOnly Property Parameters As List(Of StoredProcedureParameter)
                Get
                    Return m_parameters
                End Get
            End Property

        End Class

        Public MustInherit Class StoredProcedureBase(Of T)
            Inherits StoredProcedureBase
            Default Public ReadOnly Property PN(ByVal parameter As T, Optional ByVal appendAtSize As Boolean = False) As String
                Get
                    If appendAtSize Then
                        Return "@" & parameter.ToString
                    Else
                        Return parameter.ToString
                    End If

                End Get
            End Property

            ''' <summary>
            ''' Subclasses must override all three members. Because the base constructor calls this
            ''' one, a subclass that leaves it unoverridden throws on construction.
            ''' </summary>
            Protected Overrides Sub FillStoredProcedureParameterCollection()
                Throw New InvalidOperationException("Not Implemented")
            End Sub

            Protected Overrides Function GetStoredProcedureStatements() As String
                Throw New InvalidOperationException("Not Implemented")
            End Function
            Public Overrides ReadOnly Property ProcedureName() As String
                Get
                    Throw New InvalidOperationException("Not Implemented")
                End Get
            End Property
        End Class


        Public NotInheritable Class StoredProcedureParameter
            Private m_parameterName As String
            Private m_parameterType As SqlDbType
            Private m_parameterLength As String

            Public Sub New(ByVal parameterName As String, ByVal paremeterType As SqlDbType)
                Me.New(parameterName, paremeterType, 255)
            End Sub

            ''' <summary>
            ''' The length is kept as text and used only for character types.
            ''' </summary>
            Public Sub New(ByVal parameterName As String, ByVal paremeterType As SqlDbType, ByVal length As Integer)
                If parameterName.Contains("@") Then
                    m_parameterName = parameterName
                Else
                    m_parameterName = "@" & parameterName
                End If

                m_parameterType = paremeterType
                m_parameterLength = length.ToString
            End Sub

            Public Function GetParameterDeclaration() As String
                Select Case ParameterType
                    Case SqlDbType.VarChar, SqlDbType.NVarChar, SqlDbType.NChar, SqlDbType.Char
                        Return String.Format("{0} {1}({2})", ParameterName, ParameterType.ToString, ParameterLength)
                    Case Else
                        Return String.Format("{0} {1}", ParameterName.ToString, ParameterType)
                End Select
            End Function

            Public Overrides Function ToString() As String
                Return GetParameterDeclaration()
            End Function

            ReadOnly Property ParameterName As String
                Get
                    Return m_parameterName
                End Get
            End Property

            ReadOnly Property ParameterType As SqlDbType
                Get
                    Return m_parameterType
                End Get
            End Property

            ReadOnly Property ParameterLength As String
                Get
                    Return m_parameterLength
                End Get
            End Property
        End Class

    End Class
End Namespace
