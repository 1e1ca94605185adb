' Describes one work-flow data component, the WorkFlowCustomField table, through
' IClsWorkFlowDataComponent: a fixed table name, field selection always allowed, and a field
' collection built on the first DBFields read. The collection holds a GUID column and one text box
' column whose names come from the Fields enum.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Cairs.APIBase
Imports System
Public Class WorkFlowCustomField
    Implements IClsWorkFlowDataComponent

    Private m_DBComponent As ArrayList
    Private m_dBFields As DBFieldCollection
    ''' <summary>
    ''' Member names become column names through ToString, so renaming a member renames the column.
    ''' </summary>
    Private Enum Fields
        GUID
        Work_Order_Field_1
    End Enum

#Region "Public Properties and Methods"


    Public ReadOnly Property TableOrViewName() As String Implements IClsWorkFlowDataComponent.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public Shared ReadOnly Property TblName() As String
        Get
            Return "WorkFlowCustomField"
        End Get
    End Property

    Public ReadOnly Property IsFieldSelectionAllowed() As Boolean Implements IClsWorkFlowDataComponent.IsFieldSelectionAllowed
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Replaces m_dBFields with a new collection each time it runs; DBFields calls it only while
    ''' the cache is empty.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        m_dBFields = New DBFieldCollection

        m_dBFields.Add(New DBField(TableOrViewName, WorkFlowCustomField.Fields.GUID.ToString, True, GetType(Guid)))
        m_dBFields.Add(New DBField(Me.TableOrViewName, Fields.Work_Order_Field_1.ToString, False, GetType(String), 0, DbFieldDefault.TextBox))

        Return m_dBFields

    End Function

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Works on a fresh instance and returns a one-item sorted list holding the table name.
    ''' </summary>
    Public Function ListWorkFlowCustomFieldData() As ArrayList Implements IClsWorkFlowDataComponent.ListWorkFlowCustomFieldData

        Dim lst As New ArrayList

        Dim al As New WorkFlowCustomField

        lst.Add(al.TableOrViewName.ToString)

        Dim coll As DBFieldCollection = al.DBFields

        lst.Sort()

        Return lst

    End Function

#End Region

#Region "Properties"


    ''' <summary>
    ''' The first read fills the cache and later reads return that same collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsWorkFlowDataComponent.DBFields
        Get
            If m_dBFields Is Nothing Then

                m_dBFields = Me.GetFields()

            End If

            Return m_dBFields
        End Get
    End Property


#End Region

End Class
