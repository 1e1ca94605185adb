' Declares a delegate for procedures that take a DataSet and return nothing.
Imports System.Data.SqlClient

Public Delegate Sub DatabaseCreationCodeProcedureTemplate(ByVal ds As DataSet)
