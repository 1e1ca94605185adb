' Maps a property of a data type to a database column name and table name by reading custom
' attributes through reflection. Load finds the property by case-insensitive name and takes the
' column name, plus an optional alternate table, from a ColumnAttribute on it; without that
' attribute it uses the property name. Only when no table was found does it read a
' TableOrViewAttribute from the property's declaring class, or else use that class's name. The
' generic subclass supplies the type from its type argument and can take the property from a
' lambda. The remaining attribute classes only hold metadata, set through their constructors, for
' other code to read.
Imports System.Reflection
Imports System.Data

Namespace DTO.Reflection
    Public Class ColumnInfo

        Private _columnName As String
        Private _tableName As String

        ''' <summary>
        ''' Expects colName to match a public property of parentDataType, ignoring case; First
        ''' throws InvalidOperationException when none matches. _tableName is tested for empty
        ''' further down, so this relies on running once on a fresh instance, as every constructor
        ''' here does.
        ''' </summary>
        Protected Sub Load(ByVal colName As String, ByVal parentDataType As Type)
            Dim p As PropertyInfo = (From prop As PropertyInfo In parentDataType.GetProperties
                                     Where prop.Name.ToUpper = colName.ToUpper).First

            'Col name
            If p.GetCustomAttributes(GetType(ColumnAttribute), False).Length > 0 Then
                ' Only attributes declared directly on the property are seen, since inherit is
                ' False.
                Dim tableNameAttr As ColumnAttribute = CType(p.GetCustomAttributes(GetType(ColumnAttribute), False).First, ColumnAttribute)
                _columnName = tableNameAttr.ColumnName
                ' Setting the table here makes the class-level lookup below skip, so an alternate
                ' table name on the property overrides the class's table.
                If String.IsNullOrEmpty(tableNameAttr.AlternateTableName) = False Then
                    'If source tableInfo was generated from column with multiple tables, the table we align to is the FIRST
                    _tableName = tableNameAttr.AlternateTableName
                End If
            Else
                ' The property's own spelling is used, not the caller's: colName "customerid"
                ' against a property CustomerId yields "CustomerId".
                _columnName = p.Name
            End If

            If String.IsNullOrEmpty(_tableName) Then
                ' DeclaringType is read rather than parentDataType, so a property inherited from a
                ' base class takes its table from that base class's attribute or name.
                Dim t As Type = p.DeclaringType
                Dim attributes() As Object = t.GetCustomAttributes(False)

                ' The type test is exact, so an attribute class derived from TableOrViewAttribute
                ' is not recognised. With inherit False, an attribute on a base of the declaring
                ' class is ignored.
                If (From attr As Object In attributes
                              Where attr.GetType Is GetType(TableOrViewAttribute)).Count > 0 Then

                    Dim tblAttr As TableOrViewAttribute = CType((From attr As Object In t.GetCustomAttributes(False)
                                                                        Where attr.GetType Is GetType(TableOrViewAttribute)).First, TableOrViewAttribute)
                    _tableName = tblAttr.TableOrViewName
                Else
                    ' Name gives the bare type name, without its namespace.
                    _tableName = t.Name
                End If
            End If

        End Sub

        Public Sub New(ByVal propertyName As String, ByVal parentDataType As Type)
            Load(propertyName, parentDataType)
        End Sub

        ''' <summary>
        ''' Lets the generic subclass run Load with its own type argument; an instance built only
        ''' through this constructor keeps both names Nothing.
        ''' </summary>
        Protected Sub New()

        End Sub

        Public Property ColumnName As String
            Get
                Return _columnName
            End Get
            Private Set(ByVal value As String)
                _columnName = value
            End Set
        End Property

        Public Property TableName As String
            Get
                Return _tableName
            End Get
            Private Set(ByVal value As String)
                _tableName = value
            End Set
        End Property

    End Class


    Public Class ColumnInfo(Of T)
        Inherits ColumnInfo

        ''' <summary>
        ''' Provide a (property) column name and return the associated table name
        ''' </summary>
        ''' <param name="colName"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal colName As String)
            Load(colName, GetType(T))
        End Sub

        ''' <summary>
        ''' Provide the column from a strongly typed boexpression (class.property) and derive the table name from the class decoration
        ''' </summary>
        ''' <param name="boExpression"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal boExpression As Expressions.Expression(Of Func(Of T, Object)))
            Dim propInfo As PropertyInfo
            ' The member found in the lambda body is cast to PropertyInfo, so a lambda selecting
            ' anything other than a property throws InvalidCastException here.
            propInfo = CType(ExpressionSupport.GetMemberExpression(boExpression.Body).Member, PropertyInfo)

            ' Only the name is passed on, so Load repeats the lookup on T, and the result matches
            ' the string constructor given the same name.
            Load(propInfo.Name, GetType(T))
        End Sub

    End Class

    'Table
    <AttributeUsage(AttributeTargets.Class)>
    Public Class TableOrViewAttribute
        Inherits Attribute

        Public Property TableOrViewName As String

        Public Sub New(p_tableOrViewName As String)
            Me.TableOrViewName = p_tableOrViewName
        End Sub
    End Class

    'Column
    <AttributeUsage(AttributeTargets.Property)>
    Public Class ColumnAttribute
        Inherits Attribute
        Public Property ColumnName As String
        Public Property AlternateTableName As String
        ''' <summary>
        ''' Load ignores NameFieldAs; it only affects ResolvedColumnName.
        ''' </summary>
        Public Property NameFieldAs As String 'If provided, this is the column name in the resultant table

        ''' <summary>
        ''' The ORIGINAL name of the column or the name in the table the user wants to name the field to
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResolvedColumnName() As String
            Get
                ' VB string equality treats Nothing as equal to an empty string, so an unset
                ' NameFieldAs also returns ColumnName. NameFieldAs "Total" with ColumnName "Amt"
                ' returns "Total".
                If NameFieldAs = String.Empty Then
                    'No change, so allow normal resolution
                    Return ColumnName
                Else
                    'User wants column to be named different
                    Return NameFieldAs
                End If
            End Get
        End Property

        ''' <summary>
        ''' When unset, DataType holds the enum's zero value, SqlDbType.BigInt.
        ''' </summary>
        Public Property DataType As SqlDbType
        Public Property ComputedExpression As String

        Public Sub New(colName As String)
            ColumnName = colName
        End Sub

        Public Sub New(colName As String, altTableName As String)
            Me.New(colName)
            AlternateTableName = altTableName
        End Sub

        ''' <summary>
        ''' Constructors chain from three arguments to two to one, so each one sets ColumnName
        ''' first.
        ''' </summary>
        Public Sub New(colName As String, altTableName As String, nameFieldAs As String)
            Me.New(colName, altTableName)
            Me.NameFieldAs = nameFieldAs
        End Sub
    End Class


    <AttributeUsage(AttributeTargets.Property)>
    Public Class AggregateAttribute
        Inherits Attribute

        Public Sub New(p_aggregateOption As SQLAggregateFunction)
            Me.AggregateOption = p_aggregateOption
        End Sub

        Public Property AggregateOption As SQLAggregateFunction
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class PrimaryKeyAttribute
        Inherits Attribute

        ''' <summary>
        ''' The setter is private, so Clustered can only be chosen through a constructor argument.
        ''' </summary>
        Public Property Clustered As Boolean
            Private Set(value As Boolean)
                _clustered = value
            End Set
            Get
                Return _clustered
            End Get
        End Property
        Private _clustered As Boolean

        Public Sub New()
            Clustered = False
        End Sub

        Public Sub New(clustered As Boolean)
            Me.Clustered = clustered
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class ReferencesAttribute
        Inherits Attribute

        Public Property TableName As String
            Get
                Return _tableName
            End Get

            Private Set(ByVal value As String)
                _tableName = value
            End Set
        End Property

        Public Property Columns As String()
            Get
                Return _columns
            End Get

            Private Set(ByVal value As String())
                _columns = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return _name
            End Get

            Private Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Private _columns As String()
        Private _tableName As String
        Private _name As String

        ''' <summary>
        ''' With no columns given, ParamArray yields an empty array rather than Nothing.
        ''' </summary>
        Public Sub New(name As String, tableName As String, ParamArray columns As String())
            Me.Name = name
            Me.TableName = tableName
            Me.Columns = columns
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class IndexAttribute
        Inherits Attribute

        Public Property Clustered As Boolean
            Get
                Return _clustered
            End Get

            Private Set(ByVal value As Boolean)
                _clustered = value
            End Set
        End Property

        Public Property Include As String()
            Get
                Return _include
            End Get

            Private Set(ByVal value As String())
                _include = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return _name
            End Get

            Private Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Private _clustered As Boolean
        Private _include As String()
        Private _name As String

        ''' <summary>
        ''' Both constructors set all three values. This one fixes Clustered to False, and an
        ''' omitted include list becomes an empty array.
        ''' </summary>
        Public Sub New(name As String, ParamArray include As String())
            Me.Name = name
            Me.Include = include
            Me.Clustered = False
        End Sub

        Public Sub New(name As String, clustered As Boolean, ParamArray include As String())
            Me.Name = name
            Me.Include = include
            Me.Clustered = clustered
        End Sub
    End Class

    ''' <summary>
    ''' Carries no data; only its presence on a property has meaning to code that reads it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class NotUpdateableAttribute
        Inherits Attribute

    End Class

End Namespace
