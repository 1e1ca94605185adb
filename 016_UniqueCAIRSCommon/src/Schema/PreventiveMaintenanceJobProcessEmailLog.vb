Option Explicit On
Option Strict On

Imports Unique.Utilities

#Disable Warning BC42353
#Disable Warning BC42105
#Disable Warning BC42104


Namespace Schema
	
	''' <summary>
	''' Keeps a record of emails sent related to a processed job.
	''' </summary>
	''' <remarks></remarks>
	Public Class PreventiveMaintenanceJobProcessEmailLog
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
		

		''' <summary>
		''' Returns a collection of meta data properties for this database schema object.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			' A new meta object is built on each call. This table adds only the WorkOrder action
			' class, with no custom relationships or display fields.
			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties
			Ret.ActionClass.Add("WorkOrder")
			Return Ret
		End Function

		''' <summary>
		''' Returns the table name.
		''' </summary>
		''' <remarks></remarks>
		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' The name of the table, as stored in the Meta_Table table.
		''' </summary>
		''' <remarks></remarks>
		Public Const TblName As String = "PreventiveMaintenanceJobProcessEmailLog"

		''' <summary>
		''' The name of each field in the table PreventiveMaintenanceJobProcessEmailLog.
		''' </summary>
		''' <remarks></remarks>
		Public Enum Fields
			'''<summary>
			''' The primary key.
			'''</summary>
			[GUID]

			'''<summary>
			''' Relates to the job process history.
			'''</summary>
			PreventiveMaintenanceJobProcessMainGUID

			'''<summary>
			''' The email address that this process was sent to.
			'''</summary>
			Email_Address

			'''<summary>
			''' The date and time that the system sent or attempted to send the email.
			'''</summary>
			Send_Date_and_Time

			'''<summary>
			''' The status of the email being sent.  Indicates whether or not the message was sent successfully.
			'''</summary>
			Email_Send_Status

			'''<summary>
			''' The error message, if the email failed to send.
			'''</summary>
			Error_Message

			'''<summary>
			''' The details related to the error message, if the email failed to send.
			'''</summary>
			Error_Detail

		End Enum


		''' <summary>
		''' Creates a collection of all fields for this table.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetFields() As Unique.Utilities.DBFieldCollection
			' This assigns the backing field as well as returning it, so calling GetFields again
			' replaces the cached collection with a fresh one.
			m_DbFields = New Unique.Utilities.DBFieldCollection

				' Each column name is the enum member's ToString, so renaming a member renames the
				' column, and Fn and DBFieldItem follow it.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.GUID))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.PreventiveMaintenanceJobProcessMainGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None, , , , "Relates to the job process history."))
				' The address column holds up to 255 characters. CreateTableConstraints keeps each
				' address unique within one process run.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Email_Address.ToString, True, GetType(System.String), 255, Utilities.DbFieldDefault.None, , , , "The email address that this process was sent to."))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Send_Date_and_Time.ToString, True, GetType(System.DateTime), 0, Utilities.DbFieldDefault.None, , , , "The date and time that the system sent or attempted to send the email."))
				' The status is stored as a Byte, so any status code must fit in 0 to 255.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Email_Send_Status.ToString, True, GetType(System.Byte), 0, Utilities.DbFieldDefault.None, , , , "The status of the email being sent.  Indicates whether or not the message was sent successfully."))
				' Error_Message and Error_Detail are the only fields here passed False as the
				' third argument. By their descriptions, they carry text only when a send fails.
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Error_Message.ToString, False, GetType(System.String), 0, Utilities.DbFieldDefault.None, , , , "The error message, if the email failed to send."))
				m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Error_Detail.ToString, False, GetType(System.String), 0, Utilities.DbFieldDefault.None, , , , "The details related to the error message, if the email failed to send."))

			Return m_DbFields
		End Function

		Private m_DbFields As Unique.Utilities.DBFieldCollection
		''' <summary>
		''' Returns the collection of fields for this table.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				' The collection is built on first use and reused for the life of this instance.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Creates an SQL create table constraints for PreventiveMaintenanceJobProcessEmailLog.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' This allows one row per address per process run. Logging a second attempt to the
			' same address under the same PreventiveMaintenanceJobProcessMainGUID breaks this
			' constraint instead of adding a row.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.PreventiveMaintenanceJobProcessMainGUID), Fn(Fields.Email_Address)})
		End Sub

		''' <summary>
		''' Creates foreign key contraints for PreventiveMaintenanceJobProcessEmailLog.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

			' Both rules are Cascade, so deleting a process history row, or changing its key,
			' carries through to its email log rows.
			PreventiveMaintenanceJobProcessMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobProcessMainGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

		End Sub

		''' <summary>
		''' Creates indexes for this table.
		''' </summary>
		''' <param name="dsNew"></param>
		''' <remarks></remarks>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                ' The lookup is by the enum name, which is the name GetFields gives each DBField.
                ' A member missing from GetFields has no entry to find.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field name for the passed field of PreventiveMaintenanceJobProcessEmailLog.
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName"></param>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ss As String
                ss = WhichField.ToString
                ' For example, Fn(Fields.Email_Address, True) gives
                ' "PreventiveMaintenanceJobProcessEmailLog.Email_Address". Without the flag it
                ' gives just "Email_Address".
                If IncludeTableInName Then
                    ss = TableName & "." & ss
                End If
                Return ss
            End Get
        End Property

        ''' <summary>
		''' Contains a brief description of this table.
		''' </summary>
		''' <remarks></remarks>
		Public ReadOnly Property Description() As String
			Get
				Return "Keeps a record of emails sent related to a processed job."
			End Get
		End Property

		''' <summary>
		''' If true, then this table make appear in advanced export tasks within CAIRS.  Set to false to hide.
		''' </summary>
		''' <remarks></remarks>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
 	End Class

End Namespace
#Enable Warning BC42353
#Enable Warning BC42105
#Enable Warning BC42104
