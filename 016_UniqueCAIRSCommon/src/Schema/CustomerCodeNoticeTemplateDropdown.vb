' Defines the one-column schema of CustomerCodeNoticeTemplateDropdown (FundingReport, a string)
' for the data-definition interface. Its meta properties grant access through the BillingAccount
' and BillingCustomerCode action classes. DataFields builds the field collection on first use and
' keeps it in m_DbFields. DBFieldItem, Fn and SQLJoin all resolve names through that collection,
' so the field's PermName, not the enum text, is what goes into SQL.
Namespace Schema
    Public Class CustomerCodeNoticeTemplateDropdown
        Implements Utilities.IClsDataDefinition

        Private m_DbFields As Utilities.DBFieldCollection
        Public Const TblName As String = "CustomerCodeNoticeTemplateDropdown"

        '//NOTE that the order below needs to be the same across: DBFieldDefinition and KeyedSQLAssembly()
        Public Enum Fields
            FundingReport

        End Enum

        ''' <summary>
        ''' Each call builds a new MetaSchemaProperties, so changes a caller makes to one result do
        ''' not carry into the next call.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Unique.Meta.DBSchema.MetaSchemaProperties

            'Set Action Classes so that this schema has the proper permissions
            '-------------
            MetaProps.ActionClass.Add("BillingAccount")
            MetaProps.ActionClass.Add("BillingCustomerCode")

            Return MetaProps
        End Function

        Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' GetFields assigns m_DbFields itself as well as returning it, so a second call would
        ''' replace the cached collection.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.FundingReport.ToString, True, GetType(String)))

            Return m_DbFields
        End Function
        Public ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        '//PermName based
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DataFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: FundingReport with IncludeTableInName True gives
        ''' "CustomerCodeNoticeTemplateDropdown." followed by the field's PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Purename As String

                Purename = DBFieldItem(WhichField).PermName

                If IncludeTableInName = True Then
                    Return Me.TableOrViewName & "." & Purename
                Else
                    Return Purename
                End If
            End Get
        End Property

        ''' <summary>
        ''' The parts are joined with no spaces or quoting, e.g. (FundingReport, "=", "'X'") gives
        ''' the qualified name followed by ='X'. The caller supplies any spacing and quotes.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

    End Class
End Namespace
