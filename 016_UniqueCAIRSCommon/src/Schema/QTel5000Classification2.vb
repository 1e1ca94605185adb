' Defines the columns, constraints, foreign key and index of a table of rate classification rows
' that hang off a QTel5000Main record, plus the metadata the meta editor reads. Column names come
' from the Fields enum through ToString, so the enum, GetFields, Fn and the DBFieldItem indexer
' all use one spelling for each column. DBFields builds the column list on first read and caches
' it in m_DbFields. The three Create methods each take a DataSet whose Tables collection is
' indexed by TableName, and they add the unique keys, the link to QTel5000Main and a parent-key
' index.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Windows.Forms

Namespace Schema
    Partial Public Class QTel5000Classification
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Defines the information needed for Meta Editing (and Meta-generated editing) of this table.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' A new properties object is built on every call, so a caller that changes the
            ' returned instance does not affect later calls.
            Dim metaProps As New Meta.DBSchema.MetaSchemaProperties()
            ' Registers QTel5000RateData as the action class name. The value is a plain string, so
            ' a renamed class would not be caught at compile time.
            metaProps.ActionClass.Add("QTel5000RateData")
            ' Raw collections of these rows are allowed, while creating new rows from a report is
            ' turned off on the next line.
            metaProps.AllowRawCollection = True
            metaProps.AllowNewFromReport = False
            Return metaProps
        End Function

        ''' <summary>
        ''' Each member name is used verbatim as a column name through ToString in GetFields, Fn and
        ''' DBFieldItem. Renaming a member therefore renames the column everywhere. The declaration
        ''' order matches the order in which GetFields adds the fields.
        ''' </summary>
        Public Enum Fields
            GUID
            QTel5000MainGUID
            Customer_File_Identification
            Rate_Classification_and_End_of_Table_Flag
            Rate_Table_Line_Number
            Time_of_Day_Table_Number
            Number_of_Applicable_Units_or_Mileage_Band
            Upper_Limit_of_Mileage_Band
            Day_Rate_Initial_Period_Rate
            Day_Rate_Initial_Period_Duration
            Day_Rate_Overtime_Period_Rate
            Day_Rate_Overtime_Period_Duration
            Day_Rate_Modifier
            Evening_Initial_Period_Rate
            Evening_Initial_Period_Duration
            Evening_Overtime_Period_Rate
            Evening_Overtime_Period_Duration
            Evening_Modifier
            Night_or_Weekend_Initial_Period_Rate
            Night_or_Weekend_Initial_Period_Duration
            Night_or_Weekend_Overtime_Period_Rate
            Night_or_Weekend_Overtime_Period_Duration
            Night_or_Weekend_Modifier
            Late_Night_or_Weekend_Initial_Period_Rate
            Late_Night_or_Weekend_Initial_Period_Duration
            Late_Night_or_Weekend_Overtime_Period_Rate
            Late_Night_or_Weekend_Overtime_Period_Duration
            Late_Night_or_Weekend_Overtime_Period_Rate_Modifier
            Rate_Period_Specific_Billing_Flag
            Day_Rate_Initial_Period_Surcharge
            Day_Rate_Overtime_Period_Surcharge
            Evening_Night_and_Weekend_Initial_Period_Surcharge
            Evening_Night_and_Weekend_Overtime_Period_Surcharge
            USA_Origin_Jurisdiction_Flag
            Canada_Origin_Jurisdiction_Flag
            Carrier_Abbreviation
            Effective_Date
        End Enum

        ''' <summary>
        ''' Exposes TblName as the interface's table-or-view name. Every field, constraint and index
        ''' in this class is built against this name.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds a new collection with one DBField per enum member, assigns it to m_DbFields and
        ''' returns it, so a direct call replaces any cached collection. String columns pass a
        ''' positive size from 1 to 6, while the Guid, Byte and Date columns pass 0.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            ' GUID is the only entry added without a DBFieldDefault argument or a description.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0))

            ' Holds the parent key that CreateForeignKeyConstraints relates to QTel5000Main and
            ' that CreateIndexes indexes. It is also the first column of the composite unique key.
            m_DbFields.Add(New DBField(TableName, Fields.QTel5000MainGUID.ToString, True, GetType(Guid), 0, DBFieldDefault.Required, p_fieldDescription:="Reference to the main QTEL 5000 rate pointer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Customer_File_Identification.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Rate_Classification_and_End_of_Table_Flag.ToString, True, GetType(String), 1, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Rate_Table_Line_Number.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Time_of_Day_Table_Number.ToString, True, GetType(String), 3, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Number_of_Applicable_Units_or_Mileage_Band.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Upper_Limit_of_Mileage_Band.ToString, True, GetType(String), 6, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Day_Rate_Initial_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Day_Rate_Initial_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Day_Rate_Overtime_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Day_Rate_Overtime_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Day_Rate_Modifier.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Evening_Initial_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Evening_Initial_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Evening_Overtime_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Evening_Overtime_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Evening_Modifier.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Night_or_Weekend_Initial_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Night_or_Weekend_Initial_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Night_or_Weekend_Overtime_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Night_or_Weekend_Overtime_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Night_or_Weekend_Modifier.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Late_Night_or_Weekend_Initial_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Late_Night_or_Weekend_Initial_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Late_Night_or_Weekend_Overtime_Period_Rate.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Late_Night_or_Weekend_Overtime_Period_Duration.ToString, True, GetType(String), 2, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Late_Night_or_Weekend_Overtime_Period_Rate_Modifier.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Rate_Period_Specific_Billing_Flag.ToString, True, GetType(String), 1, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Day_Rate_Initial_Period_Surcharge.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Day_Rate_Overtime_Period_Surcharge.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Evening_Night_and_Weekend_Initial_Period_Surcharge.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Evening_Night_and_Weekend_Overtime_Period_Surcharge.ToString, True, GetType(String), 5, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            ' The two jurisdiction flags are the only Byte columns, the only ones passing False as
            ' the third argument, and the only ones given a dropdown class. Each dropdown class is
            ' built from the matching enum type under DTO.Table.QTel5000Classification.
            m_DbFields.Add(New DBField(TableName, Fields.USA_Origin_Jurisdiction_Flag.ToString, False, GetType(Byte), 0, DBFieldDefault.Required, p_fieldDescription:="Identifies the call juristiction destination if the call originated in the USA.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.QTel5000Classification.USAOriginJuristictionFlag))))
            m_DbFields.Add(New DBField(TableName, Fields.Canada_Origin_Jurisdiction_Flag.ToString, False, GetType(Byte), 0, DBFieldDefault.Required, p_fieldDescription:="Identifies the call juristiction destination if the call originated in Canada.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.QTel5000Classification.CanadaOriginJuristictionFlag))))
            m_DbFields.Add(New DBField(TableName, Fields.Carrier_Abbreviation.ToString, True, GetType(String), 3, DBFieldDefault.Required, p_fieldDescription:="Identification code for the customer record."))
            ' Effective_Date is in the composite unique key, so rows that differ only in this date
            ' can coexist. This lets successive dated versions of one classification line be
            ' stored side by side.
            m_DbFields.Add(New DBField(TableName, Fields.Effective_Date.ToString, True, GetType(Date), 0, DBFieldDefault.Required, p_fieldDescription:="The date that the record is effective from.  The previous matching record is no longer effective starting on this date."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the column list on first access and returns the same cached collection on later
        ''' reads, until something reassigns m_DbFields.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID alone must be unique within the DataSet table.
            dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.GUID))
            dsNew.Tables(TableName).CreateUNIQUEConstraint(
               Fn(Fields.QTel5000MainGUID),
               Fn(Fields.Effective_Date),
               Fn(Fields.Customer_File_Identification),
               Fn(Fields.Rate_Classification_and_End_of_Table_Flag),
               Fn(Fields.Rate_Table_Line_Number))
        End Sub


        ''' <summary>
        ''' Links QTel5000MainGUID to QTel5000Main through its RelateToGUID helper, passing
        ''' System.Data.Rule.Cascade for both rule arguments. Parent changes covered by those rules
        ''' therefore cascade to these rows instead of being blocked.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            QTel5000Main.RelateToGUID(dsNew, TableName, Fn(Fields.QTel5000MainGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A non-unique index on the parent key supports fetching all classification rows of
            ' one QTel5000Main record. Uniqueness is already enforced by the composite constraint
            ' in CreateTableConstraints.
            dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.QTel5000MainGUID))
        End Sub

        ''' <summary>
        ''' Default indexer, so instance(Fields.Effective_Date) returns DBFields("Effective_Date").
        ''' Reading DBFields builds the collection first if it has not been built yet.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(whichField As Fields) As DBField
            Get
                Return DBFields(whichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name, or the table-qualified name when IncludeTableInName is
        ''' True. For example, Fn(Fields.GUID, True) yields TableName &amp; ".GUID", while
        ''' Fn(Fields.GUID) yields just "GUID".
        ''' </summary>
        Public ReadOnly Property Fn(whichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = whichField.ToString()
                If IncludeTableInName Then
                    fieldName = TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Fixed text describing the table, the same for every instance.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Customer Rate Classification data for QTEL 5000 raw data import."
            End Get
        End Property

        ''' <summary>
        ''' Always returns True, so this table is always reported as visible.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
