' Lists sets that sit on an assigned port but have no directory line. GetFields defines five
' columns: switch and set GUIDs, port group name, port name and primary number.
' CreateViewSelectQueryText joins ports to their sets and port groups, then keeps only sets for
' which the SetMainToDirectoryLine view has no line. DependentViews returns that view because the
' query reads it.
Option Strict On
Option Explicit On
option Infer Off

Imports System.Text

Imports Unique.CoreBase.Root
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    
	Partial Public Class View
	
		Partial Public Class Repair_PartialSets
			'Implements Interface
			Implements IClsDatabaseView
			Implements IClsDataDefinition
            implements IClsDependentViews

			
#Region "Meta Properties"
			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim props As New MetaSchemaProperties

				props.ActionClass.Add("SetManagement")

				Return props
			End Function
#End Region
#Region "DB Fields with sort order"
			''' <summary>
			''' Builds the five columns; Port_Name and Primary_Number name the PortAssigned view as
			''' their table, which is the view the query starts from.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim sch_PortGroup As New PortGroup
				Dim sch_SetMain As New SetMain
                Dim sch_PortAssigned As New View.PortAssigned
				Dim sch_PortDetail As New PortDetail
				Dim sch_BilledAssignment As New BilledAssignment

                Dim DBFields As New DBFieldCollection
                DBFields = New DBFieldCollection
                DBFields.Add(New DBField(sch_SetMain.TableName, sch_SetMain.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid)))
                DBFields.Add(New DBField(sch_SetMain.TableName, sch_SetMain.Fn(SetMain.Fields.GUID), Fields.SetMainGUID.ToString, GetType(System.Guid)))
				DBFields.Add(New DBField(sch_PortGroup.TableName, sch_PortGroup.Fn(PortGroup.Fields.Port_Group_Name), Fields.Port_Group_Name.ToString, GetType(String)))
				' The table given is the PortAssigned view, while the source column name comes
				' from PortDetail's Port_Name.
				DBFields.Add(New DBField(sch_PortAssigned.ViewName, sch_PortDetail.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
				' Primary_Number uses its own enum name both as the source column and as the
				' alias.
				DBFields.Add(New DBField(sch_PortAssigned.ViewName, Fields.Primary_Number.ToString, Fields.Primary_Number.ToString, GetType(String)))


				Return DBFields
			End Function
#End Region

#Region "CreateViewSelectQueryText"
			''' <summary>
			''' The inner joins drop sets whose port is not in PortAssigned and ports with no
			''' matching port group. The left join to SetMainToDirectoryLine, followed by the IS
			''' NULL test, keeps only sets with no matching line. For example, a set on an assigned
			''' port with one directory line is dropped, while the same set with no line is listed.
			''' </summary>
			ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim sch_PortGroup As New PortGroup
					Dim sch_SetMain As New SetMain
					Dim sch_PortAssigned As New View.PortAssigned
					Dim sch_DirectoryLine As New View.SetMainToDirectoryLine

					Dim returnString As New System.Text.StringBuilder(1024)
					returnString.Append(CreateSelectClause(ViewFields, databaseType))
					returnString.Append(FROM)
					returnString.Append(SQLInnerJoin(sch_PortAssigned.ViewName, sch_PortAssigned.Fn(PortDetail.Fields.GUID), sch_SetMain.TableName, sch_SetMain.Fn(SetMain.Fields.PortGUID), True))
					returnString.Append(SQLInnerJoin(sch_PortAssigned.ViewName, sch_PortAssigned.Fn(PortDetail.Fields.PortGroupGUID), sch_PortGroup.TableName, sch_PortGroup.Fn(PortGroup.Fields.GUID)))
					returnString.Append(SQLLeftOuterJoin(sch_SetMain.TableName, sch_SetMain.Fn(SetMain.Fields.GUID), sch_DirectoryLine.ViewName, sch_DirectoryLine.Fn(View.SetMainToDirectoryLine.Fields.SetMainGUID)))
					returnString.Append(WHERE & sch_DirectoryLine.Fn(View.SetMainToDirectoryLine.Fields.DirectoryLineGUID, True) & " Is NULL")

					Return returnString.ToString
				End Get
			End Property
#End Region

#Region "Fn"
			Public Overloads ReadOnly Property Fn(ByVal whichField As Repair_PartialSets.Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "Repair_PartialSets." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property
			Public Overridable Overloads ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
				End Get
			End Property
			Public Overridable ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property
			ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
#End Region
    ''' <summary>
    ''' The query above reads SetMainToDirectoryLine, so that view is the single entry returned.
    ''' </summary>
    Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
        Dim ary As New List(Of IClsDatabaseView)
        ary.Add(New View.SetMainToDirectoryLine)
        Return ary
    End Function

			''' <summary>
			''' Member names are the column aliases set in GetFields and the keys that ViewFieldItem
			''' looks up.
			''' </summary>
			Public Enum Fields
			    SwitchGUID
			    SetMainGUID
			    Port_Group_Name
			    Port_Name
			    Primary_Number
			End Enum
		End Class
	End Class
End Namespace
