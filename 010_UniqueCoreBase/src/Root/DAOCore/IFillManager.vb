Imports System.Data.Common

Namespace Root.DAOCore
''' <summary>
''' Each fill has two forms: one creates and returns the table or dataset, the other fills an
''' instance the caller passes in.
''' </summary>
Public Interface IFillManager

#Region "Core DT/DS Methods"

#Region "DataTable"

    ''' <summary>
    ''' Fills a DataTable object
    ''' </summary>
    ''' <param name="dataCommand">The DbCommand used to fill the table</param>
    ''' <param name="srcTable">The name of the table in the request dataset to fill</param>
    ''' <param name="alsoFillSchema">When true, the physical schema used to create this table will be filled into the DataTable object and the data will be added</param>
    ''' <param name="removeConstrants">When true, the constraint objects created for any referential integrity will be removed.</param>
    ''' <returns>A DataTable filled with information decribed above.</returns>
    Function FillDataTable(ByVal dataCommand As DbCommand, ByVal srcTable As String, Optional ByVal alsoFillSchema As Boolean = False, Optional removeConstrants As Boolean = False) As DataTable

    ''' <summary>
    ''' Fills a DataTable object
    ''' </summary>
    ''' <param name="dt">The DataTable object to fill</param>
    ''' <param name="dataCommand">The DbCommand object used to fill the DataTable</param>
    ''' <param name="alsoFillSchema">When true, the physical schema used to create this table will be filled into the DataTable object and the data will be added</param>
    ''' <param name="removeConstrants">When true, all relationships between this table and other tables will be removed.</param>
    Sub FillDataTable(ByVal dt As DataTable, ByVal dataCommand As DbCommand, Optional ByVal alsoFillSchema As Boolean = False, Optional removeConstrants As Boolean = False)
#End Region


#Region "DataSet"

    ''' <summary>
    ''' Fills a DataSet object
    ''' </summary>
    ''' <param name="srcTable">The name of the table in the target dataset to fill</param>
    ''' <remarks>This method also fills a named table in the DataSet object</remarks>
    Function FillDataSet(ByVal dataCommand As DbCommand, ByVal srcTable As String, Optional ByVal alsoFillSchema As Boolean = False, Optional removeConstrants As Boolean = False) As DataSet

    ''' <summary>
    ''' Fills a DataSet object
    ''' </summary>
    Sub FillDataSet(ByVal ds As DataSet, ByVal dataCommand As DbCommand, ByVal srcTable As String, Optional ByVal alsoFillSchema As Boolean = False, Optional removeConstrants As Boolean = False)

#End Region

#End Region

#Region "Schema Only Methods"

#Region "DataTable"

    ''' <summary>
    ''' The schema-only variants load column structure without rows. removeConstrants strips created
    ''' constraints, as it does in the fill methods.
    ''' </summary>
    Function FillSchema(ByVal dataCommand As DbCommand, ByVal srcTable As String, Optional removeConstrants As Boolean = False) As DataTable
    Sub FillSchema(ByVal dt As DataTable, ByVal dataCommand As DbCommand, Optional removeConstrants As Boolean = False)

#End Region

#Region "DataSet"

    ''' <summary>
    ''' This overload takes no DbCommand, so the source of the schema is left to the implementation.
    ''' </summary>
    Function FillSchema(ByVal srcTable As String, Optional removeConstrants As Boolean = False) As DataTable
#End Region

#End Region


End Interface
End Namespace
