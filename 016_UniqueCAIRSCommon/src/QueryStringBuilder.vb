' Builds SQL statement text fluently: each instance method appends a fragment to one StringBuilder
' and returns Me. A query is therefore written as a chain whose call order is the order of the
' resulting text, for example Select, From, a join, Where and OrderBy. Shared helpers such as As,
' Desc, Cast and the aggregates return standalone fragments meant to be passed as arguments.
' ToString yields the finished text, which QueryAs, the apply methods and Union or UnionAll embed
' into larger statements.
Imports System.Text

Public Class QueryStringBuilder

	''' <summary>
	''' Literal SQL NULL keyword that NullExpr uses as the right-hand side.
	''' </summary>
	Public Const [NULL] As String = "NULL"
	Public Const [STAR] As String = "*"

	Public Enum Op
		EqualTo
		NotEqualTo
		GreaterThan
		LesserThan
	End Enum

	Private m_strBuilder As StringBuilder

	Public Sub New()
		Me.m_strBuilder = New StringBuilder
	End Sub

	Public Sub New(ByVal p_InitTxt As String)
		Me.m_strBuilder = New StringBuilder(p_InitTxt)
	End Sub

	''' <summary>
	''' Wraps the caller's StringBuilder itself, so appends made here show up in that builder too.
	''' </summary>
	Public Sub New(ByVal p_builder As StringBuilder)
		Me.m_strBuilder = p_builder
	End Sub

	''' <summary>
	''' Every fluent method funnels through here. Arguments are appended verbatim with no quoting or
	''' escaping, so string literals must arrive already quoted.
	''' </summary>
	Public Function Append(ByVal s As String) As QueryStringBuilder
		m_strBuilder.Append(s)
		Return Me
	End Function

	''' <summary>
	''' Select("Id", "Name") appends "SELECT Id,Name"; with no fields only "SELECT " is written.
	''' </summary>
	Public Function [Select](ByVal ParamArray flds() As String) As QueryStringBuilder
		Me.Append("SELECT ")
		CommaJoin(flds)
		Return Me
	End Function

	Public Function SelectDistinct(ByVal ParamArray flds() As String) As QueryStringBuilder
		Me.Append("SELECT DISTINCT ")
		CommaJoin(flds)
		Return Me
	End Function

	''' <summary>
	''' SelectTop(5, "Id") appends "SELECT TOP 5 Id".
	''' </summary>
	Public Function SelectTop(ByVal top As Integer, ByVal ParamArray flds() As String) As QueryStringBuilder
		Me.Append("SELECT TOP ")
		Me.Append(top.ToString)
		Me.Append(" ")
		CommaJoin(flds)
		Return Me
	End Function

	''' <summary>
	''' Appends "SELECT * FROM " followed by the schema's table or view name.
	''' </summary>
	Public Function SelectStarFrom(ByVal sch As Utilities.IClsDataDefinition) As QueryStringBuilder
		Me.Append("SELECT *")
		Me.From(sch)
		Return Me
	End Function

	Public Function SelectStarFrom(ByVal tblOrExpr As String) As QueryStringBuilder
		Me.Append("SELECT *")
		Me.From(tblOrExpr)
		Return Me
	End Function

	''' <summary>
	''' The flag stays False until the first field is written, so commas go only between fields.
	''' </summary>
	Private Sub CommaJoin(ByVal flds() As String)
		Dim firstAddition As Boolean = False
		For Each fld As String In flds
			If firstAddition Then
				Me.Append(",")
			Else
				firstAddition = True
			End If
			Me.Append(fld)
		Next
	End Sub

	Public Function From(ByVal sch As Utilities.IClsDataDefinition) As QueryStringBuilder
		Return From(sch.TableOrViewName)
	End Function

	Public Function From(ByVal tblOrExpr As String) As QueryStringBuilder
		Me.Append(" FROM ")
		Me.Append(tblOrExpr)
		Return Me
	End Function

	''' <summary>
	''' Returns a fragment for use as an argument and appends nothing: As("a.Id", "OrderId") gives
	''' "a.Id AS OrderId".
	''' </summary>
	Public Shared Function [As](ByVal fld As String, ByVal nameAs As String) As String
		Return String.Format("{0} AS {1}", fld, nameAs)
	End Function

	Public Function InnerJoin(ByVal sch As Utilities.IClsDataDefinition, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return InnerJoin(sch.TableOrViewName, fld1, fld2)
	End Function

	''' <summary>
	''' InnerJoin("B", "A.Id", "B.AId") appends " INNER JOIN B ON A.Id=B.AId"; the other join
	''' methods differ only in the keyword.
	''' </summary>
	Public Function InnerJoin(ByVal sch As String, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return Me.Append(String.Format(" INNER JOIN {0} ON {1}={2}", sch, fld1, fld2))
	End Function

	Public Function LeftOuterJoin(ByVal sch As Utilities.IClsDataDefinition, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return LeftOuterJoin(sch.TableOrViewName, fld1, fld2)
	End Function

	Public Function LeftOuterJoin(ByVal sch As String, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return Me.Append(String.Format(" LEFT OUTER JOIN {0} ON {1}={2}", sch, fld1, fld2))
	End Function

	Public Function RightOuterJoin(ByVal sch As Utilities.IClsDataDefinition, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return RightOuterJoin(sch.TableOrViewName, fld1, fld2)
	End Function

	Public Function RightOuterJoin(ByVal sch As String, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return Me.Append(String.Format(" RIGHT OUTER JOIN {0} ON {1}={2}", sch, fld1, fld2))
	End Function

	Public Function FullOuterJoin(ByVal sch As Utilities.IClsDataDefinition, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return FullOuterJoin(sch.TableOrViewName, fld1, fld2)
	End Function

	Public Function FullOuterJoin(ByVal sch As String, ByVal fld1 As String, ByVal fld2 As String) As QueryStringBuilder
		Return Me.Append(String.Format(" FULL OUTER JOIN {0} ON {1}={2}", sch, fld1, fld2))
	End Function

	''' <summary>
	''' Conditions are joined by single spaces only, so connectives must be passed or appended
	''' separately. Where("(x = 1)") then And("y", Op.EqualTo, "2") gives " WHERE (x = 1) AND (y =
	''' 2)".
	''' </summary>
	Public Function Where(ByVal ParamArray conditions() As String) As QueryStringBuilder
		Me.Append(" WHERE")
		For Each condition As String In conditions
			Me.Append(" ")
			Me.Append(condition)
		Next
		Return Me
	End Function

	''' <summary>
	''' Bare connective without parentheses, for chaining into Expr or other appends.
	''' </summary>
	Public Function [And]() As QueryStringBuilder
		Return Me.Append(" AND ")
	End Function

	''' <summary>
	''' Wraps the text in parentheses so an OR inside it stays grouped.
	''' </summary>
	Public Function [And](ByVal expr As String) As QueryStringBuilder
		Return Me.Append(" AND (" & expr & ")")
	End Function

	Public Function [And](ByVal lhs As String, ByVal o As Op, ByVal rhs As String) As QueryStringBuilder
		Me.And()
		Return Expr(lhs, o, rhs)
	End Function

	Public Function Expr(ByVal lhs As String, ByVal o As Op, ByVal rhs As String) As QueryStringBuilder
		Return Expr(lhs, GetOperatorSQLSymbol(o), rhs)
	End Function

	''' <summary>
	''' Always parenthesises: Expr("a", "&gt;", "1") appends "(a &gt; 1)".
	''' </summary>
	Public Function Expr(ByVal lhs As String, ByVal [operator] As String, ByVal rhs As String) As QueryStringBuilder
		Return Me.Append(String.Format("({0} {1} {2})", lhs, [operator], rhs))
	End Function

	''' <summary>
	''' ExprOrIsNull("a", "&gt;", "1") appends "((a &gt; 1) OR (a  IS  NULL))"; the doubled spaces
	''' come from the padded operator and SQL treats them as one.
	''' </summary>
	Public Function ExprOrIsNull(ByVal lhs As String, ByVal [operator] As String, ByVal rhs As String) As QueryStringBuilder
		Me.Append("(")
		Me.Expr(lhs, [operator], rhs)
		Me.Or()
		Me.NullExpr(lhs, " IS ")
		Me.Append(")")
		Return Me
	End Function

	Public Function NullExpr(ByVal lhs As String, ByVal [operator] As String) As QueryStringBuilder
		Return Me.Expr(lhs, [operator], [NULL])
	End Function

	''' <summary>
	''' An Op outside the four cases returns Nothing, which String.Format renders as empty text.
	''' </summary>
	Private Function GetOperatorSQLSymbol(ByVal o As Op) As String
		Select Case o
			Case Op.EqualTo
				Return "="
			Case Op.NotEqualTo
				Return "!="
			Case Op.GreaterThan
				Return ">"
			Case Op.LesserThan
				Return "<"
			Case Else
				Return Nothing
		End Select
	End Function

	Public Function [Or]() As QueryStringBuilder
		Return Me.Append(" OR ")
	End Function

	Public Function [Or](ByVal expr As String) As QueryStringBuilder
		Return Me.Append(" OR (" & expr & ")")
	End Function

	Public Function [Or](ByVal lhs As String, ByVal o As Op, ByVal rhs As String) As QueryStringBuilder
		Me.Or()
		Return Expr(lhs, o, rhs)
	End Function

	Public Function [Or](ByVal lhs As String, ByVal [operator] As String, ByVal rhs As String) As QueryStringBuilder
		Me.Or()
		Return Expr(lhs, [operator], rhs)
	End Function

	''' <summary>
	''' Combine with Desc for descending fields: OrderBy("Name", Desc("Date")) appends " ORDER BY
	''' Name,Date DESC".
	''' </summary>
	Public Function OrderBy(ByVal ParamArray flds() As String) As QueryStringBuilder
		Me.Append(" ORDER BY ")
		CommaJoin(flds)
		Return Me
	End Function

	Public Function GroupBy(ByVal ParamArray flds() As String) As QueryStringBuilder
		Me.Append(" GROUP BY ")
		CommaJoin(flds)
		Return Me
	End Function

	Public Shared Function Desc(ByVal fld As String) As String
		Return fld & " DESC"
	End Function

	Public Enum DataType
		VARCHAR
		[INTEGER]
		[DATE]
	End Enum

	''' <summary>
	''' Uses the enum member's name, so Cast("x", DataType.INTEGER) gives "CAST(x AS INTEGER)"; the
	''' brackets in the enum only escape VB keywords.
	''' </summary>
	Public Shared Function Cast(ByVal fld As String, ByVal dataTyp As DataType) As String
		Return String.Format("CAST({0} AS {1})", fld, dataTyp.ToString)
	End Function

	Public Overrides Function ToString() As String
		Return m_strBuilder.ToString
	End Function

	''' <summary>
	''' Wraps the query text for use as a derived table, giving "(SELECT ...) AS t" for alias t.
	''' </summary>
	Public Function QueryAs(ByVal p_alias As String) As String
		Return String.Format("({0}) AS {1}", ToString, p_alias)
	End Function

	Public Shared Function Union(ByVal ParamArray queries() As QueryStringBuilder) As QueryStringBuilder
		Return SetOperationOnQueries("UNION", queries)
	End Function

	Public Shared Function UnionAll(ByVal ParamArray queries() As QueryStringBuilder) As QueryStringBuilder
		Return SetOperationOnQueries("UNION ALL", queries)
	End Function

	''' <summary>
	''' Builds a new builder and leaves the inputs unchanged. Union(q1, q2) gives "(q1) UNION (q2)",
	''' and no queries give empty text.
	''' </summary>
	Private Shared Function SetOperationOnQueries(ByVal setOperation As String, ByVal queries() As QueryStringBuilder) As QueryStringBuilder
		Dim qsb As New QueryStringBuilder
		Dim firstUnion As Boolean = False
		For Each query As QueryStringBuilder In queries
			If firstUnion Then
				qsb.Append(" ")
				qsb.Append(setOperation)
				qsb.Append(" ")
			Else
				firstUnion = True
			End If
			qsb.Append("(")
			qsb.Append(query.ToString())
			qsb.Append(")")
		Next

		Return qsb
	End Function

	''' <summary>
	''' Appends " OUTER APPLY (subquery) AS name" using the subquery's text at the time of the call;
	''' later changes to that builder are not reflected.
	''' </summary>
	Public Function OuterApply(ByVal query As QueryStringBuilder, ByVal nameAs As String) As QueryStringBuilder
		Me.Append(" OUTER APPLY ")
		Me.Append("(")
		Me.Append(query.ToString)
		Me.Append(") AS ")
		Return Me.Append(nameAs)
	End Function

	Public Function CrossApply(ByVal query As QueryStringBuilder, ByVal nameAs As String) As QueryStringBuilder
		Me.Append(" CROSS APPLY ")
		Me.Append("(")
		Me.Append(query.ToString)
		Me.Append(") AS ")
		Return Me.Append(nameAs)
	End Function

	''' <summary>
	''' The aggregate helpers return fragments such as "Sum(Amount)" for use as Select or GroupBy
	''' arguments.
	''' </summary>
	Public Shared Function Min(ByVal fld As String) As String
		Return String.Format("Min({0})", fld)
	End Function

	Public Shared Function Max(ByVal fld As String) As String
		Return String.Format("Max({0})", fld)
	End Function

	Public Shared Function Sum(ByVal fld As String) As String
		Return String.Format("Sum({0})", fld)
	End Function

	Public Shared Function Count(ByVal fld As String) As String
		Return String.Format("Count({0})", fld)
	End Function

	Public Shared Function Avg(ByVal fld As String) As String
		Return String.Format("Avg({0})", fld)
	End Function

End Class
