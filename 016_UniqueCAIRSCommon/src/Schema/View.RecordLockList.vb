' Builds the SELECT text for a view listing record locks together with the name details of the
' user who holds each lock. GetFields assembles the column list from the lock and user schemas
' into a shared cache, reusing those schemas' own field definitions under this view's aliases.
' CreateViewSelectQueryText writes the ordinary columns through CreateSelectClause, writes the
' open date and open time separately through the date-only and time-only helpers, and finishes
' with the join from locks to users.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class RecordLockList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Tags the view with the "Maintenance" action class in a new set of meta properties on
        ''' every call.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Maintenance")
            Return props
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim qschema As New QuerySchema
                Dim sb As New System.Text.StringBuilder(1024)

                ' Update the field collection and replace open date with a DateOnly and an open time with a TimeOnly
                Dim dateTimeFields As New DBFieldCollection
                ' Both fields are read through ViewFieldItem, which fills the shared cache if
                ' needed. They are passed to CreateSelectClause as a separate collection and then
                ' written by hand after it.
                Dim openDateField As DBField = Me.ViewFieldItem(Fields.Open_Date)
                dateTimeFields.Add(openDateField)
                Dim openTimeField As DBField = Me.ViewFieldItem(Fields.Open_Time)
                dateTimeFields.Add(openTimeField)

                ' Create the SELECT clause and add the important date/time fields
                ' ((( SELECT opid AS opid, ms.... AS ... FROM )))
                sb.Append(CreateSelectClause(Me.ViewFields, databaseType, dateTimeFields))
                ' The commas are written here because the two date/time expressions follow the
                ' text CreateSelectClause returns. Each expression takes the field's PermName as
                ' its source and its NameInView as its alias.
                sb.Append(",")
                sb.Append(CreateViewFieldDateOnly(openDateField.PermName, openDateField.NameInView))
                sb.Append(",")
                sb.Append(CreateViewFieldTimeOnly(openTimeField.PermName, openTimeField.NameInView))
                ' FROM is followed directly by the join text, which names the lock table and the
                ' user table and matches the lock's UserGUID to the user's GUID.
                sb.Append(FROM)

                ' Add the LEFT OUTER JOINs
                sb.Append(SQLLeftOuterJoin(qschema.RecordLocking.TableName, qschema.RecordLocking.Fn(RecordLocking.Fields.UserGUID), qschema.User.TableName, qschema.User.Fn(UserLookup.Fields.GUID), True))

                Return sb.ToString

            End Get
        End Property

        ''' <summary>
        ''' Returns the Fields member's name, which is the column alias in the view;
        ''' Fields.User_Name gives "User_Name".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String

            Get
                Return whichField.ToString()
            End Get
        End Property


        ''' <summary>
        ''' Builds the field list on first use and then returns the same Shared collection to every
        ''' instance and caller.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ' this is a reflection of fields in the database (and this varies per schema, of course, so it is dynamically built
        ' and saved
        Private Shared m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Registers eight columns, five from the lock table and three from the user table. The
        ''' local m_DbFields shadows the shared cache, so only ViewFields stores the result.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim qschema As New QuerySchema

            Dim m_DbFields As New DBFieldCollection


            ' Specific query schema implementation
            m_DbFields.Add(qschema.RecordLocking(RecordLocking.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(qschema.RecordLocking(RecordLocking.Fields.Display_or_Table_Name), Fields.Display_or_Table_Name.ToString)
            m_DbFields.Add(qschema.RecordLocking(RecordLocking.Fields.UserGUID), Fields.UserGUID.ToString)
            ' Open_Date is a new DBField built over the lock table's Open_Time column with type
            ' DateTime. Open_Date and Open_Time therefore read the same stored value and differ
            ' only in how the SELECT clause formats them.
            m_DbFields.Add(New DBField(qschema.RecordLocking.TableName, qschema.RecordLocking.Fn(RecordLocking.Fields.Open_Time), Fields.Open_Date.ToString, GetType(System.DateTime)))
            m_DbFields.Add(qschema.RecordLocking(RecordLocking.Fields.Open_Time), Fields.Open_Time.ToString)

            m_DbFields.Add(qschema.User(UserLookup.Fields.User_Name), Fields.User_Name.ToString)
            m_DbFields.Add(qschema.User(UserLookup.Fields.First_Name), Fields.First_Name.ToString)
            m_DbFields.Add(qschema.User(UserLookup.Fields.Last_Name), Fields.Last_Name.ToString)

            Return m_DbFields

        End Function


        ''' <summary>
        ''' Fetches one column by its enum name, building the shared cache through ViewFields first
        ''' when it is still empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString())
            End Get
        End Property


        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Member names are both the view's column aliases and the keys that ViewFieldItem looks
        ''' up.
        ''' </summary>
        Public Enum Fields
            Open_Date
            Open_Time
            GUID
            Display_or_Table_Name
            UserGUID
            User_Name
            First_Name
            Last_Name
        End Enum
    End Class

End Class

End Namespace
