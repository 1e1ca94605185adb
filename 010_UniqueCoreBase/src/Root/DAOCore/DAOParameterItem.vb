' Gives access to one parameter of a DbCommand through its fixed index. Setting Command looks up
' Parameters(Index) once and caches it. Command must therefore be assigned before Value is read or
' written, and assigned again if the command's parameter collection is rebuilt.
Imports System.Data.Common

Namespace Root.DAOCore
    Friend Class DAOParameterItem


        Private m_parameterIndex As Integer

        Private Property Index As Integer
            Get
                Return m_parameterIndex

            End Get
            Set(value As Integer)
                m_parameterIndex = value
            End Set
        End Property

        Sub New(p_parameterIndex As Integer)
            Index = p_parameterIndex
        End Sub

        Dim m_dbCommand As DbCommand
        Property Command As DbCommand
            Get
                Return m_dbCommand
            End Get
            Set(value As DbCommand)
                m_dbCommand = value
                ' The index must exist in the new command's parameters, or the lookup throws.
                Parameter = Command.Parameters(Index)
            End Set
        End Property

        Private m_parameter As DbParameter
        Private Property Parameter As DbParameter
            Get
                Return m_parameter
            End Get
            Set(value As DbParameter)
                m_parameter = value
            End Set
        End Property

        Property Value As Object
            Get
                Return Parameter.Value
            End Get
            Set(value As Object)
                Parameter.Value = value
            End Set
        End Property

    End Class


End Namespace
