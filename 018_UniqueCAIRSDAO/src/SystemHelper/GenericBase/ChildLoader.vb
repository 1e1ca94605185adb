' Generic base for loading the child rows of a parent. A new S supplies the schema, and each
' public constructor builds one command keyed on a parent-GUID column before any load runs.
Imports System.Data.Common

Namespace SystemHelper.GenericBase
    Partial Public Class ChildLoader(Of S As {New, Utilities.IClsDataDefinitionChild})
        Inherits Utilities.BaseClass.DisposableBase

        Private m_base As DAOBase
        Private m_dbCmd As DbCommand

        Private m_daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

        Protected m_sch As New S

        Private Sub New()

        End Sub

        Public Sub New(p_base As DAOBase)
            MyClass.New()
            m_base = p_base
            m_dbCmd = CreateCommand(m_sch.FnParentGuid)
        End Sub

        ''' <summary>
        ''' Keys the command on a caller-chosen column instead of the schema's FnParentGuid.
        ''' </summary>
        Public Sub New(p_base As DAOBase, fnAlternateParentGuid As String)
            MyClass.New()
            m_base = p_base
            m_dbCmd = CreateCommand(fnAlternateParentGuid)
        End Sub

        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_dbCmd)
            Utilities.ObjectHelper.DisposeExistingObject(m_daoHelper)
            m_base = Nothing
        End Sub

    End Class

End Namespace
