' Exposes the gateway operations as an ASMX web service. Each web method passes its assembly name,
' type name and serialized payload straight to GatewayWorker and returns its reply unchanged, so
' the wire format is whatever GatewayWorker and the calling Gateway class agree on.
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace Gateway.Soap
''' <summary>
''' The service namespace is part of the SOAP contract, and clients generated against it must use
''' the same value.
''' </summary>
<WebService(Namespace:="http://gateway.example/LORVEBEX"), _
WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1), _
Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class GatewayEntrySoap
    Inherits System.Web.Services.WebService
    Implements IGatewayEntry
    ''' <summary>
    ''' WebMethod(True) turns on ASP.NET session state for the call; Hello is the only method here
    ''' declared without it.
    ''' </summary>
    <WebMethod(True)> _
    Public Function Fetch(ByVal assemblyName As String, ByVal typename As String, ByVal search() As Byte) As Byte() Implements IGatewayEntry.Fetch
        Return GatewayWorker.Fetch(assemblyName, typename, search)
    End Function
    <WebMethod()> _
    Public Sub Hello() Implements IGatewayEntry.Hello

    End Sub


    <WebMethod(True)> _
    Public Function List(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Byte() Implements IGatewayEntry.List
        Return GatewayWorker.List(assemblyName, typeName, search)
    End Function
    <WebMethod(True)> _
    Public Function Delete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte() Implements IGatewayEntry.Delete
        Return GatewayWorker.Delete(assemblyName, typeName, bo)
    End Function
    <WebMethod(True)> _
    Public Function Insert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte() Implements IGatewayEntry.Insert
        Return GatewayWorker.Insert(assemblyName, typeName, bo)
    End Function

    ''' <summary>
    ''' pageNumber and pageSize are passed through without checks, so their meaning is set by the
    ''' list type's own paging.
    ''' </summary>
    <WebMethod(True)> _
    Public Function PagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer) As Byte() Implements IGatewayEntry.PagedList
        Return GatewayWorker.PagedList(assemblyName, typeName, search, pageNumber, pageSize)
    End Function
    <WebMethod(True)> _
    Public Function Update(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte() Implements IGatewayEntry.Update
        Return GatewayWorker.Update(assemblyName, typeName, bo)
    End Function

    ''' <summary>
    ''' Unlike the other methods, this one returns the total as a plain Long, not as serialized
    ''' bytes.
    ''' </summary>
    <WebMethod(True)> _
    Public Function FetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Long Implements IGatewayEntry.FetchTotal
        Return GatewayWorker.FetchTotal(assemblyName, typeName, search)
    End Function
End Class
End Namespace
