' Defines the column list and SELECT text for a view that lists each switch request's parameter
' values with a sort order. ViewFields builds the four-column field set once through GetFields and
' caches it in m_DbFields, and CreateViewSelectQueryText and ViewFieldItem read that cache. The
' query links a request to its parameters, to its script, and to that script's parameters. Each
' row takes SortOrder from the script parameter whose name matches the request parameter.
Imports Unique.Utilities

Namespace Schema

   Partial Public Class View
      'View used for lookup of parameters of a request
      Partial Public Class SwitchRequestParameterDetailed
         Implements IClsDatabaseView
         Implements IClsDataDefinition
         Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
               Return ViewNameShared
            End Get
         End Property

         ''' <summary>
         ''' The four table objects only supply table and column names, and no rows are read here.
         ''' </summary>
         Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim request As New SwitchRequest
               Dim parameter As New SwitchRequestParameter
               Dim script As New SwitchScriptMain
               Dim scriptparameter As New SwitchScriptParameter

               Dim field As DBField
               Dim addComma As Boolean

               Dim builder As New System.Text.StringBuilder(1500)
               builder.Append("SELECT ")

               For Each field In ViewFields
                  ' addComma is False on the first pass, so four fields give "SELECT a,b,c,d" with
                  ' no leading or trailing comma.
                  If addComma Then builder.Append(",")
                  builder.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                  addComma = True
               Next

               builder.Append(FROM & request.TableName & INNERJOIN & parameter.TableName & [ON])
               builder.Append(request.Fn(SwitchRequest.Fields.GUID, True) & EQUAL & parameter.Fn(SwitchRequestParameter.Fields.RequestGUID, True))

               ' This join's condition is split: this append ends with the request's ScriptGUID,
               ' and the EQUAL at the start of the next append completes it, so these appends must
               ' stay in this order.
               builder.Append(INNERJOIN & script.TableName & [ON] & request.Fn(SwitchRequest.Fields.ScriptGUID, True))
               builder.Append(EQUAL & script.Fn(SwitchScriptMain.Fields.GUID, True) & INNERJOIN & scriptparameter.TableName)
               'This join is to ensure we only capture the scriptrequest parameters in the right order
               builder.Append([ON] & script.Fn(SwitchScriptMain.Fields.GUID, True) & EQUAL & scriptparameter.Fn(SwitchScriptParameter.Fields.ScriptGUID, True))
               ' Matching on parameter name as well as script GUID pairs each request parameter
               ' with only the script parameter of the same name; joining on script GUID alone
               ' would pair it with every parameter of the script.
               builder.Append([AND] & parameter.Fn(SwitchRequestParameter.Fields.Parameter_Name, True) & EQUAL)
               builder.Append(scriptparameter.Fn(SwitchScriptParameter.Fields.Parameter_Name, True))

               Return builder.ToString
            End Get
         End Property

         ''' <summary>
         ''' Returns the bare enum name with no table or view prefix, e.g. Fields.SortOrder gives
         ''' "SortOrder".
         ''' </summary>
         Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
               Return whichField.ToString
            End Get
         End Property

         Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
               If m_DbFields Is Nothing Then m_DbFields = GetFields()
               Return m_DbFields
            End Get
         End Property
         Private Function GetFields() As DBFieldCollection
            Dim parm As New SwitchRequestParameter
            Dim scriptparm As New SwitchScriptParameter

            m_DbFields = New DBFieldCollection
            ' The third argument is the view's column name, taken from this view's Fields enum, so
            ' it matches the key ViewFieldItem looks up.
            m_DbFields.Add(New DBField(parm.TableName, parm.Fn(SwitchRequestParameter.Fields.RequestGUID, False), SwitchRequestParameterDetailed.Fields.RequestGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(parm.TableName, parm.Fn(SwitchRequestParameter.Fields.Parameter_Name, False), SwitchRequestParameterDetailed.Fields.Parameter_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(parm.TableName, parm.Fn(SwitchRequestParameter.Fields.Parameter_Value, False), SwitchRequestParameterDetailed.Fields.Parameter_Value.ToString, GetType(String)))
            m_DbFields.Add(New DBField(scriptparm.TableName, scriptparm.Fn(SwitchScriptParameter.Fields.SortPosition, False), SwitchRequestParameterDetailed.Fields.SortOrder.ToString, GetType(Integer)))

            Return m_DbFields
         End Function

         Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
               If IsNothing(m_DbFields) Then m_DbFields = ViewFields
               Return m_DbFields.Item(whichField.ToString)
            End Get
         End Property

      End Class
   End Class
End Namespace
