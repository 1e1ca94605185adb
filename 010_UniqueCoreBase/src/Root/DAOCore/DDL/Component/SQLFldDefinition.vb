' Turns a DataColumn into a SQL Server column-definition fragment. The fragment starts with the
' quoted column name. A column with a formula then gets an "AS formula" computed clause. Any other
' column gets a type mapped from its .NET type, followed by an optional DEFAULT, a case-sensitive
' collation and NOT NULL, in that order. Extended properties on the column carry the formula,
' persistence, case-sensitivity and default settings.
Imports System.Text
Imports Unique.CoreBase.DTO
Imports Unique.Utilities
Namespace Root.DAOCore.DDL.Component
''' <summary>
''' Provide a general purpose class where all types of SQLFieldDefinition are exposed
''' </summary>
''' <remarks></remarks>
Friend Class SQLFldDefinition

    ''' <summary>
    ''' Generate SQL 
    ''' </summary>
    ''' <param name="dcNew">Datacolumn that holds the definition</param>
    ''' <param name="isExistingColumn">Optional paramter that define that the column already exist</param>
    ''' <returns>SQL SubQuery for definition of the field based on Datacolumn</returns>
    ''' <remarks></remarks>
    Public Function GetDefinition(ByVal dcNew As DataColumn, Optional ByVal isExistingColumn As Boolean = False) As String

        Dim sbFldDefinition As New StringBuilder(256)
        'Add Column Name
        sbFldDefinition.Append(ADOMod.SQLFn(dcNew.ColumnName, "", True))
        sbFldDefinition.Append(Space(1))

        ' A formula column returns early, so no type, default, collation or NOT NULL is added.
        ' Persistence defaults to True when FormulaIsPersisted is absent. For example, Formula
        ' "Qty*Price" gives "<name> AS Qty*Price PERSISTED".
        If dcNew.ExtendedProperties("Formula") IsNot Nothing Then

            Dim strSQLText As String = dcNew.ExtendedProperties("Formula").ToString
            Dim isColPersisted As Boolean = True

            If dcNew.ExtendedProperties("FormulaIsPersisted") IsNot Nothing Then
                isColPersisted = CBool(dcNew.ExtendedProperties("FormulaIsPersisted"))
            End If

            sbFldDefinition.Append("AS ")
            sbFldDefinition.Append(strSQLText)

            If isColPersisted Then
                sbFldDefinition.Append(" PERSISTED")
            End If

            Return sbFldDefinition.ToString

        Else
            'Get correct SQL Type based on .Net Type
            If dcNew.DataType Is GetType(String) Then
                sbFldDefinition.Append(SqlDbType.NVarChar.ToString)
                ' A MaxLength of 1 to 3999 is written out; -1 (unlimited), 0 or 4000 and above
                ' become max. For example, 50 gives NVarChar(50) and 4000 gives NVarChar(max).
                If dcNew.MaxLength > 0 AndAlso dcNew.MaxLength < 4000 Then
                    sbFldDefinition.Append("(")
                    sbFldDefinition.Append(dcNew.MaxLength.ToString)
                    sbFldDefinition.Append(")")
                Else
                    sbFldDefinition.Append("(")
                    sbFldDefinition.Append("max")
                    sbFldDefinition.Append(")")
                End If

            ElseIf dcNew.DataType Is GetType(System.Guid) Then
                sbFldDefinition.Append(SqlDbType.UniqueIdentifier.ToString)

            ElseIf dcNew.DataType Is GetType(Long) Then
                sbFldDefinition.Append(SqlDbType.BigInt.ToString)

            ElseIf dcNew.DataType Is GetType(Integer) Then
                sbFldDefinition.Append(SqlDbType.Int.ToString)

            ElseIf dcNew.DataType Is GetType(Short) Then
                sbFldDefinition.Append(SqlDbType.SmallInt.ToString)

            ElseIf dcNew.DataType Is GetType(Byte) Then
                sbFldDefinition.Append(SqlDbType.TinyInt.ToString)

            ElseIf dcNew.DataType Is GetType(Boolean) Then
                sbFldDefinition.Append(SqlDbType.Bit.ToString)

            ElseIf dcNew.DataType Is GetType(Decimal) Then
                ' Every Decimal column maps to Money, which stores four decimal places, whatever
                ' precision the DataColumn implies.
                sbFldDefinition.Append(SqlDbType.Money.ToString)

            ElseIf dcNew.DataType Is GetType(Double) Then
                sbFldDefinition.Append(SqlDbType.Float.ToString)

            ElseIf dcNew.DataType Is GetType(Single) Then
                sbFldDefinition.Append(SqlDbType.Real.ToString)

            ElseIf dcNew.DataType Is GetType(DateTime) Then
                sbFldDefinition.Append(SqlDbType.DateTime.ToString)

            ElseIf dcNew.DataType Is GetType(SqlTypes.SqlBinary) OrElse dcNew.DataType Is GetType(Byte()) Then
                sbFldDefinition.Append(SqlDbType.VarBinary.ToString)
                sbFldDefinition.Append("(")
                If dcNew.MaxLength > 0 AndAlso dcNew.MaxLength < 4000 Then
                    sbFldDefinition.Append(dcNew.MaxLength.ToString)
                Else
                    sbFldDefinition.Append("max")
                End If
                sbFldDefinition.Append(")")


            ElseIf dcNew.DataType Is GetType(SqlTypes.SqlDateTime) Then

                ' An SqlDateTime column becomes rowversion. Setting AllowDBNull to False here
                ' changes the caller's DataColumn and makes the NOT NULL step below apply.
                sbFldDefinition.Append("rowversion")
                dcNew.AllowDBNull = False

            Else
                ' Any type not listed above throws. The message reads dcNew.Table, so the column
                ' must belong to a table at this point.
                Throw New InvalidCastException("Data Type not available for field creation - Table = " & dcNew.Table.TableName & ", Field = " & dcNew.ColumnName)
            End If

            ' A DEFAULT clause is written only for a column being newly created. When
            ' isExistingColumn is True, it is skipped even if a default is recorded.
            If Not isExistingColumn Then

                Dim dfd As DbFieldDefault = GetDefaultValueDefinition(dcNew)

                If dfd <> DbFieldDefault.None Then
                    sbFldDefinition.Append(" DEFAULT ")
                    sbFldDefinition.Append(DBField.DbDefaultText(DBField.EnumDBType.SqlServer, dfd))
                End If

            End If
            If dcNew.ExtendedProperties("CaseSensitive") IsNot Nothing Then

                ' Only a True value adds the case-sensitive collation. False or a missing property
                ' leaves the collation unspecified.
                If CBool(dcNew.ExtendedProperties("CaseSensitive")) Then
                    sbFldDefinition.Append(" COLLATE SQL_Latin1_General_CP1_CS_AS")
                End If
            End If

            'Add NOT NULL if Required
            If Not dcNew.AllowDBNull Then
                sbFldDefinition.Append(" NOT NULL")
            End If

            Return sbFldDefinition.ToString
        End If


    End Function

    Friend Function GetDefaultValueDefinition(ByVal dcNew As DataColumn) As DbFieldDefault

        ' A column without the DefaultEnum property reports None, so the caller writes no DEFAULT
        ' clause.
        Dim dfd As DbFieldDefault = DbFieldDefault.None

        If dcNew.ExtendedProperties.Contains(ADOMod.ColumnDefaultConstraintProperties.DefaultEnum.ToString) Then
            ' The stored value must convert to an integer that is then cast to DbFieldDefault. The
            ' key is the enum member's name text.
            dfd = CType(CInt(dcNew.ExtendedProperties(ADOMod.ColumnDefaultConstraintProperties.DefaultEnum.ToString)), DbFieldDefault)
        End If

        Return dfd

    End Function

End Class
End Namespace
