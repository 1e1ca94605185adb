' Builds Visual Basic source text in one StringBuilder, with each public method writing one line
' or the opening or closing of a block. Begin methods write a header and raise the indent level by
' one. The matching End method lowers it again before writing its closing line, so every Begin
' must be paired with its End in nesting order. Each line starts with four spaces per open level.
' GenerateCode returns the text only once the indent level is back to zero, and by default clears
' the buffer for the next file.
Imports System.Text

Namespace Root.CodeGen
	''' <summary>
	''' Use this class to dynamically generate VB.Net Code
	'''   Use this class to generate portions of a code file based on pre-determined parameters
	'''   For example, use it to generate code to create a particular property or class
	''' </summary>
	Public Class VBCodeHelper

		''' <summary>
		''' Holds all generated text; Reset replaces it with a new builder rather than clearing it.
		''' </summary>
		Private Property MyStr As New StringBuilder()
		''' <summary>
		''' Backing value for IndentLevel, counting the blocks currently open.
		''' </summary>
		Private m_indentLevel As Integer
		''' <summary>
		''' Writes four spaces per level, e.g. level 2 gives eight spaces; nothing is written at
		''' level zero.
		''' </summary>
		Private Sub AddIndentSpaces()
			If Me.IndentLevel = 0 Then
				Return
			Else
				Me.MyStr.Append(" "c, Me.IndentLevel * 4)
			End If
		End Sub
		Private Property IndentLevel As Integer
			Get
				Return Me.m_indentLevel
			End Get
			Set(value As Integer)
				' A decrement below zero means an End call had no matching Begin; it throws before
				' the value is stored, so the level never goes negative.
				If value < 0 Then
					Throw New ApplicationException("Error generating code - End Construct without matching begin")
				End If
				Me.m_indentLevel = value
			End Set
		End Property

		''' <summary>
		''' Writes a whole-line VB comment at the current indent; no space is added after the
		''' apostrophe.
		''' </summary>
		Public Sub AddComment(commentText As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("'")
			Me.MyStr.Append(commentText)
			Me.AddLineFeed()
		End Sub

		Public Sub AddCodeLine(codeLine As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append(codeLine)
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Joins the parts with no separator, so callers supply their own spacing, e.g. "Dim x", "
		''' As ", "Integer" gives Dim x As Integer.
		''' </summary>
		Public Sub AddCodeLine(ParamArray codeParts() As String)
			Me.AddIndentSpaces()
			For Each part In codeParts
				Me.MyStr.Append(part)
			Next
			Me.AddLineFeed()
		End Sub

		Public Sub AddAttribute(attribute As StandardAttribute, ParamArray args() As String)
			Me.AddAttributes(VBAttribute.NewStandard(attribute, args))
		End Sub
		Public Sub AddAttribute(attributeName As String, ParamArray args() As String)
			Me.AddAttributes(VBAttribute.NewByName(attributeName, args))
		End Sub
		''' <summary>
		''' Writes every attribute on one line, each as &lt;Name(args)&gt; followed by a space, then
		''' ends with the line-continuation underscore so the next declaration belongs to them. An
		''' attribute with no arguments still gets empty parentheses, e.g. &lt;Serializable()&gt; _.
		''' </summary>
		Public Sub AddAttributes(ParamArray allAttributes() As VBAttribute)
			Me.AddIndentSpaces()
			For Each attribute In allAttributes
				Me.MyStr.Append("<")
				Me.MyStr.Append(attribute.AttributeName)
				Me.MyStr.Append("(")
				If attribute.Params.Length > 0 Then
					' Arguments are joined with a bare comma, e.g. <Foo(1,2)>.
					Me.MyStr.Append(Join(attribute.Params, ","))
				End If
				Me.MyStr.Append(")> ")
			Next
			Me.MyStr.Append("_")
			Me.AddLineFeed()
		End Sub

		Public Sub AddProperty(scope As Scope, propertyName As String, dataType As Type)
			Me.AddProperty(scope, propertyName, dataType, String.Empty)
		End Sub
		''' <summary>
		''' Writes a whole ReadOnly property whose getter returns literalValue. The header and Get
		''' each raise the indent, and the two end calls unwind both levels, so the indent is
		''' unchanged afterwards.
		''' </summary>
		Public Sub AddReadonlyProperty(scope As Scope, propertyName As String, returnType As String, literalValue As String, ParamArray params() As VBParameter)
			Me.BeginProperty(scope, PropertyAccess.ReadOnly, propertyName, returnType, params)
			Me.BeginPropertyGet()
			Me.AddReturn(literalValue)
			Me.EndPropertyGet()
			Me.EndConstruct(ConstructType.Property, False)
		End Sub
		Public Sub AddProperty(scope As Scope, propertyName As String, dataType As Type, implementsName As String)
			Me.AddProperty(scope, propertyName, Me.ConvertDataTypeToString(dataType, False), implementsName)
		End Sub
		Public Sub AddProperty(scope As Scope, propertyName As String, dataType As String)
			Me.AddProperty(scope, propertyName, dataType, String.Empty)
		End Sub
		''' <summary>
		''' Writes an auto-implemented property on one line, e.g. Public Property [Date] As Date
		''' Implements IX.Date. The name is bracketed if it is a keyword, the Implements clause is
		''' left out when implementsName is empty, and the indent level does not change.
		''' </summary>
		Public Sub AddProperty(scope As Scope, propertyName As String, dataType As String, implementsName As String)
			Me.AddIndentSpaces()
			Me.AddScope(scope)
			Me.MyStr.Append(ConstructType.Property.ToString())
			Me.MyStr.Append(" "c)
			Me.AddElementName(propertyName)
			Me.AddAs()
			Me.MyStr.Append(dataType)
			If implementsName <> String.Empty Then
				Me.AppendImplements(implementsName)
			End If
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Writes e.g. Private Const Max As Integer = 10. literalValue is inserted verbatim, so a
		''' string constant must already be quoted, for instance by CreateString.
		''' </summary>
		Public Sub AddConstant(scope As Scope, constantName As String, dataType As String, literalValue As String)
			Me.AddIndentSpaces()
			Me.AddScope(scope)
			Me.MyStr.Append(ConstructType.Const.ToString())
			Me.MyStr.Append(" "c)
			Me.AddElementName(constantName)
			Me.AddAs()
			Me.MyStr.Append(dataType)
			Me.MyStr.Append(" = ")
			Me.MyStr.Append(literalValue)
			Me.AddLineFeed()
		End Sub

		Public Function ConvertDataTypeToString(dataType As Type, isNullable As Boolean) As String
			Return VBUtility.ConvertDataTypeToLongString(dataType, isNullable)
		End Function

		Public Sub AddImplementsLine(implementsName As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("Implements ")
			Me.MyStr.Append(implementsName)
			Me.AddLineFeed()
		End Sub
		Public Sub AddInheritsLine(inheritsType As Type, includeFullName As Boolean)
			Me.AddInheritsLine(VBUtility.ConvertDataTypeToString(inheritsType, includeFullName, False))
		End Sub
		Public Sub AddInheritsLine(inheritsName As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("Inherits ")
			Me.MyStr.Append(inheritsName)
			Me.AddLineFeed()
		End Sub
		Public Sub AddImportsLine(importsName As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("Imports ")
			Me.MyStr.Append(importsName)
			Me.AddLineFeed()
		End Sub

		''' <summary>
		''' Continues the current line rather than starting a new one.
		''' </summary>
		Private Sub AppendImplements(implementsName As String)
			Me.MyStr.Append(" Implements ")
			Me.MyStr.Append(implementsName)
		End Sub

		''' <summary>
		''' Namespaces take no access modifier, so Scope.None writes none; close it with
		''' EndConstruct(ConstructType.Namespace, ...).
		''' </summary>
		Public Sub BeginNamespace(nameSpacePath As String)
			Me.BeginConstruct(VBCodeHelper.Scope.None, VBCodeHelper.ConstructType.Namespace, nameSpacePath)
		End Sub

		''' <summary>
		''' The loop variable is written by AddParam, giving e.g. For Each item As String In items;
		''' EndForLoop closes the loop.
		''' </summary>
		Public Sub BeginForEach(loopParameter As VBParameter, collection As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("For Each ")
			Me.AddParam(loopParameter)
			Me.MyStr.Append(" In ")
			Me.MyStr.Append(collection)
			Me.AddLineFeed()
			Me.IndentLevel += 1
		End Sub
		Public Sub EndForLoop()
			Me.IndentLevel -= 1
			Me.AddIndentSpaces()
			Me.MyStr.Append("Next")
			Me.AddLineFeed()
		End Sub

		''' <summary>
		''' Shared header writer for the Begin methods. It writes scope, override modifier, optional
		''' access modifier, keyword and name in that order, e.g. Public Overrides Function Foo,
		''' then raises the indent. The line is left open so callers can append parameters and an As
		''' clause before the line feed.
		''' </summary>
		Private Sub BeginConstructWithoutLineFeed(scope As Scope, elementType As ConstructType, elementName As String, Optional propertyAccessType As PropertyAccess = PropertyAccess.BothReadAndWrite, Optional overrideType As OverrideType = VBCodeHelper.OverrideType.None, Optional allowDirectKeyword As Boolean = False)
			Me.AddIndentSpaces()
			Me.AddScope(scope)
			Me.AddOverrideType(overrideType)
			' BothReadAndWrite writes nothing; ReadOnly and WriteOnly write their names as the
			' modifier.
			If propertyAccessType <> PropertyAccess.BothReadAndWrite Then
				Me.MyStr.Append(propertyAccessType.ToString())
				Me.MyStr.Append(" "c)
			End If
			Me.MyStr.Append(elementType.ToString())
			Me.MyStr.Append(" "c)
			' Keyword names are bracketed unless allowDirectKeyword is True.
			Me.AddElementName(elementName, allowDirectKeyword:=allowDirectKeyword)
			Me.IndentLevel += 1
		End Sub
		''' <summary>
		''' padAfter adds a blank line after the header, e.g. between a Class line and its first
		''' member.
		''' </summary>
		Public Sub BeginConstruct(scope As Scope, elementType As ConstructType, elementName As String, Optional padAfter As Boolean = True)
			Me.BeginConstructWithoutLineFeed(scope, elementType, elementName)
			Me.AddLineFeed()
			If padAfter Then
				Me.AddLineFeed()
			End If
		End Sub
		Public Sub BeginDoWhileLoop(loopCondition As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("Do While ")
			Me.MyStr.Append(loopCondition)
			Me.AddLineFeed()
			Me.IndentLevel += 1
		End Sub
		Public Sub BeginDoUntilLoop(loopCondition As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("Do Until ")
			Me.MyStr.Append(loopCondition)
			Me.AddLineFeed()
			Me.IndentLevel += 1
		End Sub
		Public Sub EndDoLoop()
			Me.IndentLevel -= 1
			Me.AddIndentSpaces()
			Me.MyStr.Append("Loop")
			Me.AddLineFeed()
		End Sub

		''' <summary>
		''' New is in the reserved list, so allowDirectKeyword keeps it from being written as Sub
		''' [New].
		''' </summary>
		Public Sub BeginSubNew(scope As Scope, ParamArray params() As VBParameter)
			Me.BeginConstructWithoutLineFeed(scope, ConstructType.Sub, "New", allowDirectKeyword:=True)
			Me.AddParams(params)
			Me.AddLineFeed()
		End Sub
		Public Sub BeginSub(scope As Scope, elementName As String, ParamArray params() As VBParameter)
			Me.BeginConstructWithoutLineFeed(scope, ConstructType.Sub, elementName)
			Me.AddParams(params)
			Me.AddLineFeed()
		End Sub
		Public Sub BeginSub(scope As Scope, overrideType As OverrideType, elementName As String, ParamArray params() As VBParameter)
			Me.BeginConstructWithoutLineFeed(scope, ConstructType.Sub, elementName, overrideType:=overrideType)
			Me.AddParams(params)
			Me.AddLineFeed()
		End Sub
		Public Sub BeginFunction(scope As Scope, elementName As String, returnType As String, ParamArray params() As VBParameter)
			Me.BeginFunction(scope, OverrideType.None, elementName, returnType, params)
		End Sub
		''' <summary>
		''' Writes e.g. Public Overrides Function Calc(a As Integer) As Decimal; a function with no
		''' parameters still gets ().
		''' </summary>
		Public Sub BeginFunction(scope As Scope, overrideType As OverrideType, elementName As String, returnType As String, ParamArray params() As VBParameter)
			Me.BeginConstructWithoutLineFeed(scope, ConstructType.Function, elementName, overrideType:=overrideType)
			Me.AddParams(params)
			Me.AddAs()
			Me.MyStr.Append(returnType)
			Me.AddLineFeed()
		End Sub
		Public Sub BeginProperty(scope As Scope, accessType As PropertyAccess, elementName As String, returnType As String, ParamArray params() As VBParameter)
			Me.BeginConstructWithoutLineFeed(scope, ConstructType.Property, elementName, propertyAccessType:=accessType)
			Me.AddParams(params)
			Me.AddAs()
			Me.MyStr.Append(returnType)
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Get is written at the property's body level, then the indent rises for the getter's
		''' statements.
		''' </summary>
		Public Sub BeginPropertyGet()
			Me.AddCodeLine("Get")
			Me.IndentLevel += 1
		End Sub
		Public Sub EndPropertyGet()
			Me.IndentLevel -= 1
			Me.AddCodeLine("End Get")
		End Sub
		''' <summary>
		''' The setter parameter is always named value; returnType gives its type.
		''' </summary>
		Public Sub BeginPropertySet(returnType As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("Set(value As ")
			Me.MyStr.Append(returnType)
			Me.MyStr.Append(")")
			Me.AddLineFeed()
			Me.IndentLevel += 1
		End Sub
		Public Sub EndPropertySet()
			Me.IndentLevel -= 1
			Me.AddCodeLine("End Set")
		End Sub

		Private Sub AddParams(params() As VBParameter)
			Me.AddParams(Me.MyStr, params)
		End Sub
		''' <summary>
		''' first starts False and is set after each item, so ", " goes before every item but the
		''' first; an empty list still yields ().
		''' </summary>
		Private Sub AddParams(str As StringBuilder, params() As VBParameter)
			Dim first As Boolean = False
			str.Append("(")
			For Each p In params
				If first = True Then
					str.Append(", ")
				End If
				Me.AddParam(p)
				first = True
			Next
			str.Append(")")
		End Sub
		''' <summary>
		''' Writes e.g. Optional count As Integer = 0. The default literal is written only for
		''' optional parameters, and the name is not keyword-bracketed.
		''' </summary>
		Private Sub AddParam(param As VBParameter)
			If param.IsOptional Then
				Me.MyStr.Append("Optional ")
			End If
			Me.MyStr.Append(param.Name)
			Me.AddAs()
			Me.MyStr.Append(param.DataType)
			If param.IsOptional Then
				Me.MyStr.Append(" = ")
				Me.MyStr.Append(param.OptionalDefaultLiteralValue)
			End If
		End Sub

		''' <summary>
		''' Writes the values verbatim in parentheses, separated by ", ", using the same first-item
		''' logic as AddParams.
		''' </summary>
		Private Sub AddParamValues(str As StringBuilder, params() As String)
			Dim first As Boolean = False
			str.Append("(")
			For Each p In params
				If first = True Then
					str.Append(", ")
				End If
				str.Append(p)
				first = True
			Next
			str.Append(")")
		End Sub

		''' <summary>
		''' Scope.None writes nothing; any other scope writes its name and a space.
		''' </summary>
		Private Sub AddScope(scope As Scope)
			If scope <> VBCodeHelper.Scope.None Then
				Me.MyStr.Append(scope.ToString())
				Me.MyStr.Append(" "c)
			End If
		End Sub
		Private Sub AddOverrideType(overrideType As OverrideType)
			If overrideType <> VBCodeHelper.OverrideType.None Then
				Me.MyStr.Append(overrideType.ToString())
				Me.MyStr.Append(" "c)
			End If
		End Sub

		Private Sub AddLineFeed()
			Me.MyStr.Append(vbCrLf)
		End Sub
		Private Sub AddAs()
			Me.MyStr.Append(" As ")
		End Sub

		''' <summary>
		''' Lowers the indent before writing, so End X lines up with its Begin line; the IndentLevel
		''' setter throws if no block is open. When compressAfter is False a blank line follows,
		''' separating consecutive members.
		''' </summary>
		Public Sub EndConstruct(elementType As ConstructType, compressAfter As Boolean)
			Me.IndentLevel -= 1
			Me.AddIndentSpaces()
			Me.MyStr.Append("End ")
			Me.MyStr.Append(elementType.ToString())
			Me.AddLineFeed()
			If Not compressAfter Then
				Me.AddLineFeed()
			End If

		End Sub

		''' <summary>
		''' Throws if any block is still open, leaving the buffer intact. Otherwise it returns the
		''' text and, unless resetAfterGenerate is False, clears the buffer so the helper can build
		''' another file.
		''' </summary>
		Public Function GenerateCode(Optional resetAfterGenerate As Boolean = True) As String
			If Me.IndentLevel <> 0 Then
				Throw New ApplicationException("Error generating code - Begin Construct without matching end")
			End If
			Dim genStr As String = Me.MyStr.ToString
			If resetAfterGenerate Then
				Me.Reset()
			End If
			Return genStr
		End Function

		Public Sub Reset()
			Me.IndentLevel = 0
			Me.MyStr = New StringBuilder
		End Sub

		Private Sub AddElementName(elementName As String, Optional allowDirectKeyword As Boolean = False)
			Me.MyStr.Append(Me.CreateElementName(elementName, allowDirectKeyword:=allowDirectKeyword))
		End Sub
		''' <summary>
		''' Returns the name of the variable 
		'''   Use this function in case there are variables with similar names as VB keywords
		'''   For example, "Date" is a VB keyword - so make sure to wrap the [] around the word
		'''   for example - "Dim [Date] As Date"
		''' </summary>
		Public Function CreateElementName(elementName As String, Optional allowDirectKeyword As Boolean = False) As String
			' The check ignores case, e.g. Date and DATE both become [Date] style names, while
			' DateValue is left as is.
			If allowDirectKeyword = False AndAlso Me.IsReservedKeyword(elementName) Then
				elementName = "[" & elementName & "]"
			End If
			Return elementName
		End Function

		''' <summary>
		''' Our reserved keyword list
		''' </summary>
		''' <remarks>Should not modify. We assume everything is in lowercase</remarks>
		Private m_hsReservedKeywords As HashSet(Of String)
		''' <summary>
		''' Checks if a word is a VB reserved keyword
		''' </summary>
		Public Function IsReservedKeyword(nameToCheck As String) As Boolean
			' The set is built on first use and cached per instance; the name is lowercased to
			' match the all-lowercase entries.
			If m_hsReservedKeywords Is Nothing Then
				m_hsReservedKeywords = BuildReservedKeywordList()
			End If
			Return m_hsReservedKeywords.Contains(LCase(nameToCheck))
		End Function
		''' <summary>
		''' Every entry must stay lowercase, because IsReservedKeyword compares against LCase of the
		''' name.
		''' </summary>
		Private Function BuildReservedKeywordList() As HashSet(Of String)
			Dim hs As New HashSet(Of String)
			hs.Add("addhandler")
			hs.Add("addressof")
			hs.Add("alias")
			hs.Add("and")
			hs.Add("andalso")
			hs.Add("as")
			hs.Add("boolean")
			hs.Add("byref")
			hs.Add("byte")
			hs.Add("byval")
			hs.Add("call")
			hs.Add("case")
			hs.Add("catch")
			hs.Add("cbool")
			hs.Add("cbyte")
			hs.Add("cchar")
			hs.Add("cdate")
			hs.Add("cdec")
			hs.Add("cdbl")
			hs.Add("char")
			hs.Add("cint")
			hs.Add("class")
			hs.Add("clng")
			hs.Add("cobj")
			hs.Add("const")
			hs.Add("continue")
			hs.Add("csbyte")
			hs.Add("cshort")
			hs.Add("csng")
			hs.Add("cstr")
			hs.Add("ctype")
			hs.Add("cuint")
			hs.Add("culng")
			hs.Add("cushort")
			hs.Add("date")
			hs.Add("decimal")
			hs.Add("declare")
			hs.Add("default")
			hs.Add("delegate")
			hs.Add("dim")
			hs.Add("directcast")
			hs.Add("do")
			hs.Add("double")
			hs.Add("each")
			hs.Add("else")
			hs.Add("elseif")
			hs.Add("end")
			hs.Add("endif")
			hs.Add("enum")
			hs.Add("erase")
			hs.Add("error")
			hs.Add("event")
			hs.Add("exit")
			hs.Add("false")
			hs.Add("finally")
			hs.Add("for")
			hs.Add("friend")
			hs.Add("function")
			hs.Add("get")
			hs.Add("gettype")
			hs.Add("getxmlnamespace")
			hs.Add("global")
			hs.Add("gosub")
			hs.Add("goto")
			hs.Add("handles")
			hs.Add("if")
			hs.Add("if()")
			hs.Add("implements")
			hs.Add("imports")
			hs.Add("in")
			hs.Add("inherits")
			hs.Add("integer")
			hs.Add("interface")
			hs.Add("is")
			hs.Add("isnot")
			hs.Add("let")
			hs.Add("lib")
			hs.Add("like")
			hs.Add("long")
			hs.Add("loop")
			hs.Add("me")
			hs.Add("mod")
			hs.Add("module")
			hs.Add("mustinherit")
			hs.Add("mustoverride")
			hs.Add("mybase")
			hs.Add("myclass")
			hs.Add("namespace")
			hs.Add("narrowing")
			hs.Add("new")
			hs.Add("next")
			hs.Add("not")
			hs.Add("nothing")
			hs.Add("notinheritable")
			hs.Add("notoverridable")
			hs.Add("object")
			hs.Add("of")
			hs.Add("on")
			hs.Add("operator")
			hs.Add("option")
			hs.Add("optional")
			hs.Add("or")
			hs.Add("orelse")
			hs.Add("overloads")
			hs.Add("overridable")
			hs.Add("overrides")
			hs.Add("paramarray")
			hs.Add("partial")
			hs.Add("private")
			hs.Add("property")
			hs.Add("protected")
			hs.Add("public")
			hs.Add("raiseevent")
			hs.Add("readonly")
			hs.Add("redim")
			hs.Add("rem")
			hs.Add("removehandler")
			hs.Add("resume")
			hs.Add("return")
			hs.Add("sbyte")
			hs.Add("select")
			hs.Add("set")
			hs.Add("shadows")
			hs.Add("shared")
			hs.Add("short")
			hs.Add("single")
			hs.Add("static")
			hs.Add("step")
			hs.Add("stop")
			hs.Add("string")
			hs.Add("structure")
			hs.Add("sub")
			hs.Add("synclock")
			hs.Add("then")
			hs.Add("throw")
			hs.Add("to")
			hs.Add("true")
			hs.Add("try")
			hs.Add("trycast")
			hs.Add("typeof")
			hs.Add("variant")
			hs.Add("wend")
			hs.Add("uinteger")
			hs.Add("ulong")
			hs.Add("ushort")
			hs.Add("using")
			hs.Add("when")
			hs.Add("while")
			hs.Add("widening")
			hs.Add("with")
			hs.Add("withevents")
			hs.Add("writeonly")
			hs.Add("xor")
			hs.Add("#const")
			hs.Add("#else")
			hs.Add("#elseif")
			hs.Add("#end")
			hs.Add("#if")
			Return hs
		End Function
		''' <summary>
		''' The literal is written verbatim after Return.
		''' </summary>
		Public Sub AddReturn(literalToReturn As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("Return ")
			Me.MyStr.Append(literalToReturn)
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Returns a call expression without writing it, e.g. "Foo", "a", "1" gives Foo(a, 1), for
		''' use inside other lines.
		''' </summary>
		Public Function CreateMethodCall(methodName As String, ParamArray paramValues() As String) As String
			Dim str As New StringBuilder
			Me.CreateMethodCall(str, methodName, paramValues)
			Return str.ToString
		End Function
		Private Sub CreateMethodCall(builder As StringBuilder, methodName As String, ParamArray paramValues() As String)
			builder.Append(methodName)
			Me.AddParamValues(builder, paramValues)
		End Sub
		''' <summary>
		''' Writes the call as a statement line of its own at the current indent.
		''' </summary>
		Public Sub AddMethodCallLine(methodName As String, ParamArray paramValues() As String)
			Me.AddIndentSpaces()
			Me.CreateMethodCall(Me.MyStr, methodName, paramValues)
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Region lines start at column zero whatever the indent, and do not change it. The name is
		''' quoted, e.g. #Region "Fields", followed by a blank line.
		''' </summary>
		Public Sub BeginRegion(regionName As String)

			Me.MyStr.Append("#Region ")
			Me.MyStr.Append(Me.CreateString(regionName))
			Me.AddLineFeed()
			Me.AddLineFeed()
		End Sub
		Public Sub EndRegion()
			Me.MyStr.Append("#End Region")
			Me.AddLineFeed()
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Wraps the text in double quotes as given, e.g. Fields gives "Fields".
		''' </summary>
		Public Function CreateString(literalText As String) As String
			Return """" & literalText & """"
		End Function

		''' <summary>
		''' E.g. List and String give List(Of String).
		''' </summary>
		Public Function CreateGenericType(dataTypeName As String, OfGenericType As String) As String
			Return dataTypeName & "(Of " & OfGenericType & ")"
		End Function
		''' <summary>
		''' E.g. "Class Repo", "T", "IEntity", "New" give Class Repo(Of T As {IEntity, New}); the
		''' braces are written even for a single constraint.
		''' </summary>
		Public Function CreateGenericDeclaration(constructName As String, OfVariable As String, ParamArray genericConstraints() As String) As String
			Dim str As New StringBuilder
			str.Append(constructName)
			str.Append("(")
			str.Append("Of ")
			str.Append(OfVariable)
			str.Append(" As ")

			str.Append("{")
			Dim first As Boolean = False
			For Each constraint In genericConstraints
				If first = True Then
					str.Append(", ")
				End If
				str.Append(constraint)
				first = True
			Next
			str.Append("}")
			str.Append(")")
			Return str.ToString
		End Function
		Public Sub BeginIfBlock(condition As String)
			Me.AddIndentSpaces()
			Me.MyStr.Append("If ")
			Me.MyStr.Append(condition)
			Me.MyStr.Append(" Then")
			Me.AddLineFeed()
			Me.IndentLevel += 1
		End Sub
		''' <summary>
		''' The indent drops one level only for the ElseIf line itself, so it aligns with its If,
		''' then comes back so following lines stay inside the branch; the net level is unchanged.
		''' </summary>
		Public Sub AddElseIf(condition As String)
			Me.IndentLevel -= 1
			Me.AddIndentSpaces()
			Me.IndentLevel += 1
			Me.MyStr.Append("ElseIf ")
			Me.MyStr.Append(condition)
			Me.MyStr.Append(" Then")
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Uses the same indent handling as AddElseIf.
		''' </summary>
		Public Sub AddElse()
			Me.IndentLevel -= 1
			Me.AddIndentSpaces()
			Me.IndentLevel += 1
			Me.MyStr.Append("Else")
			Me.AddLineFeed()
		End Sub
		''' <summary>
		''' Lowers the indent first so End If aligns with its If.
		''' </summary>
		Public Sub EndIfBlock()
			Me.IndentLevel -= 1
			Me.AddCodeLine("End If")
		End Sub

		''' <summary>
		''' Members are written into code through ToString as VB keywords, so they are bracketed to
		''' be legal names; ToString gives the name without brackets, e.g. Class.
		''' </summary>
		Public Enum ConstructType
			[Namespace]
			[Class]
			[Enum]
			[Interface]
			[Sub]
			[Function]
			[Property]
			[Const]
			[Using]
		End Enum
		''' <summary>
		''' None is skipped by AddScope, so no modifier is written.
		''' </summary>
		Public Enum Scope
			None
			[Public]
			[Private]
			[Friend]
			[Protected]
		End Enum
		''' <summary>
		''' Only ReadOnly and WriteOnly are written as modifiers; BothReadAndWrite writes nothing.
		''' </summary>
		Public Enum PropertyAccess
			[ReadOnly]
			[WriteOnly]
			BothReadAndWrite
		End Enum
		Public Enum OverrideType
			None
			[Overrides]
			[Overloads]
		End Enum
		''' <summary>
		''' Passed to VBAttribute.NewStandard by AddAttribute.
		''' </summary>
		Public Enum StandardAttribute
			Serializable
		End Enum

	End Class
End Namespace
