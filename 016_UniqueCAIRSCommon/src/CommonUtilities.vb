' Resolves custom display names and descriptions for dotted action keys from an action
' customization XML file, and copies or lists the extended properties of DataColumns and
' DataTables. Each action lookup reloads the XML file from disk and builds an XPath with one
' nested Action element per key segment under /Actions/SpecificActions. The extended-property
' helpers pair target and source columns by column name. The two GetExtendedPropertiesList
' overloads produce readable text, with the DataSet version calling the DataTable version once per
' table.
Imports System.Xml
Imports System.Text

Public Class CommonUtilities
    Public Shared Function GetCustomActionDisplayName(ByVal p_actionKey As String, ByVal p_ActionCustomizationXMLFileName As String, Optional ByVal p_treeNodeSeperatorString As String = "/") As String
        Dim customDisplayName As String = ""
        Dim customNameFound As Boolean = False

        Dim xmlDoc As New XmlDocument

        'need to load the xml for the transformations
        xmlDoc.Load(p_ActionCustomizationXMLFileName)
        Dim strXPth As String = ""
        ' An empty key splits into one empty token, so a single lookup is still made.
        Dim actionTokens() As String = p_actionKey.Split("."c)

        For Each a As String In actionTokens
            strXPth = (strXPth + ("/Action[@Key='" & (a + "']")))
            Dim xmlChild As XmlNode = xmlDoc.SelectSingleNode(("/Actions/SpecificActions" _
                            + (strXPth + "/DisplayName")))
            If xmlChild Is Nothing Then
                ' Any token whose text equals the first token is appended without a separator;
                ' other tokens get the separator in front.
                If a = actionTokens(0) Then
                    customDisplayName += a
                Else
                    customDisplayName += p_treeNodeSeperatorString & a
                End If
            Else
                ' A DisplayName node that exists but is empty adds nothing for that segment, not
                ' even the raw key text.
                If xmlChild.InnerText <> "" Then
                    customNameFound = True
                    If a = actionTokens(0) Then
                        customDisplayName += xmlChild.InnerText
                    Else
                        customDisplayName += p_treeNodeSeperatorString & xmlChild.InnerText
                    End If
                End If
            End If

        Next
        ' Unless at least one segment had a non-empty custom name, the result is Nothing rather
        ' than the rebuilt key path.
        If customNameFound Then Return customDisplayName Else Return Nothing
    End Function

    Public Shared Function GetCustomActionDescription(ByVal p_actionKey As String, ByVal p_ActionCustomizationXMLFileName As String, Optional ByVal p_treeNodeSeperatorString As String = "/") As String
        Dim customDescription As String = ""
        Dim xmlDoc As New XmlDocument
        'need to load the xml for the transformations
        xmlDoc.Load(p_ActionCustomizationXMLFileName)
        Dim strXPth As String = ""
        Dim actionTokens() As String = p_actionKey.Split("."c)

        For Each a As String In actionTokens
            strXPth = (strXPth + ("/Action[@Key='" & (a + "']")))
        Next
        ' Only the node at the full nested path is queried, so a Description on a parent action is
        ' not returned for its child.
        Dim xmlChild As XmlNode = xmlDoc.SelectSingleNode(("/Actions/SpecificActions" _
                        + (strXPth + "/Description")))
        ' A Description node that exists but is empty returns "" rather than Nothing.
        If Not xmlChild Is Nothing Then
            Return xmlChild.InnerText
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Every source key is written to the target, overwriting keys it shares with the source; keys
    ''' that exist only on the target are kept. The caption is copied only when IsCopyCaption is
    ''' set.
    ''' </summary>
    Public Shared Sub CopyExtendedProperties(ByRef dcToColumn As DataColumn, ByVal dcFromColumn As DataColumn, Optional ByVal IsCopyCaption As Boolean = False)
        For Each strKey As String In dcFromColumn.ExtendedProperties.Keys
            dcToColumn.ExtendedProperties(strKey) = dcFromColumn.ExtendedProperties(strKey)
        Next
        If IsCopyCaption Then
            dcToColumn.Caption = dcFromColumn.Caption
        End If
    End Sub

    Public Shared Sub CopyExtendedPropertiesOfDataTable(ByVal dtSource As DataTable, ByRef dtTarget As DataTable, Optional ByVal IsCopyCaption As Boolean = False)
        Dim SourceColumn As DataColumn
        Dim TargetColumn As DataColumn

        ' The loop is driven by the target's columns: source-only columns are ignored, and target
        ' columns without a same-named source column are left unchanged.
        For Each TargetColumn In dtTarget.Columns
            ' The DataColumnCollection string indexer returns Nothing when no column has that
            ' name, which the next check relies on.
            SourceColumn = dtSource.Columns(TargetColumn.ColumnName)
            If Not SourceColumn Is Nothing Then
                CopyExtendedProperties(TargetColumn, SourceColumn, IsCopyCaption)
            End If
        Next

        For Each strKey As String In dtSource.ExtendedProperties.Keys
            ' The table-level extended properties are copied after the columns, again overwriting
            ' keys that match.
            dtTarget.ExtendedProperties(strKey) = dtSource.ExtendedProperties(strKey)
        Next
    End Sub

    ''' <summary>
    ''' For each table, the output holds the table name, its column listing, a row of underscores
    ''' and then a blank line.
    ''' </summary>
    Public Shared Function GetExtendedPropertiesList(ByVal ds As DataSet) As String
        Dim sb As New StringBuilder

        For Each tbl As DataTable In ds.Tables
            With sb
                .Append(tbl.TableName)
                .Append(vbCrLf)
                .Append(GetExtendedPropertiesList(tbl))
                .Append("_____________________________")
                .Append(vbCrLf)
                .Append(vbCrLf)
            End With
        Next

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Writes one line per column: the name, then tab-separated key:value pairs, e.g. column "Id"
    ''' with property "Width"=10 gives "Id&lt;tab&gt;Width:10".
    ''' </summary>
    Public Shared Function GetExtendedPropertiesList(ByVal dt As DataTable) As String
        Dim sb As New StringBuilder
        Dim SourceColumn As DataColumn
        Dim strKey As String

        For Each SourceColumn In dt.Columns
            With sb
                .Append(SourceColumn.ColumnName)
                For Each strKey In SourceColumn.ExtendedProperties.Keys
                    .Append(Chr(9))
                    .Append(strKey)
                    .Append(":")
                    .Append(SourceColumn.ExtendedProperties(strKey).ToString)
                Next
                .Append(vbCrLf)
            End With
        Next

        Return sb.ToString
    End Function
End Class
