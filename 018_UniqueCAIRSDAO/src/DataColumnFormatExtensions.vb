Imports System.Runtime.CompilerServices

''' <summary>
''' Display format of a result column: SetColumnDataFormat stores it where the client's grids read
''' it (Common.Display.Properties.ColumnDataFormat), as the DAO classes do in line.
''' </summary>
Public Module DataColumnFormatExtensions
    <Extension()>
    Public Sub SetColumnDataFormat(column As DataColumn, format As CoreBase.Binding.ADONet.Properties.DataFormat)
        Common.Display.Properties.ColumnDataFormat(column) = format
    End Sub
End Module
