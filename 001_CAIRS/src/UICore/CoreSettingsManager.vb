' Supplies the application's core manager. Initialize stores a new instance in the shared
' CoreManager.Value slot. The constructor wires in a transfer handler that forwards model states
' to WinController, a cache handler pointing at a folder beside the executable, and the memory
' group returned by WinMemoryGroup.Instance. Shared helpers read currency symbols and a format
' string from the standard settings store.
Imports Unique.CoreBase.Root.Interfaces

Imports Unique.Utilities.UCConstants
Imports Unique.Framework.SystemSetting

Namespace UICore
    Public Class CoreSettingsManager
        Implements ICoreManager

        Public Sub New()
            MyBase.New()
            Me.Transfer = New CoreTransferManager()
            Me.Cache = New CoreCacheManager()
            Me.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()

        End Sub

        Public Shared Sub Initialize()
            ' Each call replaces any previously stored manager with a fresh one, so Transfer,
            ' Cache and Memory are rebuilt.
            Unique.CoreBase.Root.CoreManager.Value = New CoreSettingsManager()
        End Sub

        Public Shared Function GetLocalCurrencySymbol() As String
            Return LoadStandard.GetString("Current_Currency_Symbol")
        End Function
        Public Shared Function GetForeignCurrencySymbol() As String
            ' When the flag is off, including its False default, the foreign symbol setting is
            ' ignored and the local symbol is returned.
            Dim lUseForegin As Boolean = LoadStandard.GetBoolean("Use_Foreign_Currency", False)
            If lUseForegin Then
                Return LoadStandard.GetString("Foreign_Currency_Symbol")
            Else
                Return LoadStandard.GetString("Current_Currency_Symbol")
            End If
        End Function

        Public Shared Function GetLocalCurrencyFormatString() As String
            ' The format is always built from the local symbol, never the foreign one.
            Return Currency.decimalDigitOpt(CoreSettingsManager.GetLocalCurrencySymbol, False)
        End Function


        Public Property Transfer As ICoreTransfer Implements ICoreManager.Transfer

        Public Property Cache As ICoreCache Implements ICoreManager.Cache

        Public Property Memory As Unique.Utilities.BaseClass.IMemoryGroup Implements ICoreManager.Memory

        ''' <summary>
        ''' Holds no state; each overload passes the model state by reference straight to
        ''' WinController, so changes made there reach the caller.
        ''' </summary>
        Private Class CoreTransferManager
            Implements ICoreTransfer

            Public Sub New()
                MyBase.New()
            End Sub

            Public Sub DoTransfer(ByRef p_modelState As Unique.Utilities.ModelState) Implements ICoreTransfer.DoTransfer
                WinController.TransferControlNoUI(p_modelState)
            End Sub

            Public Sub DoTransferAsync(ByRef p_modelState As Unique.Utilities.ModelState, ByVal callBack As TransferControlAsyncCompleted) Implements ICoreTransfer.DoTransferAsync
                WinController.TransferControlAsync(p_modelState, callBack)
            End Sub

            Public Sub DoTransferAsync(ByRef p_modelState As Unique.Utilities.ModelState, ByVal callBack As TransferControlAsyncCompleted, progressMessage As String) Implements ICoreTransfer.DoTransferAsync
                WinController.TransferControlAsync(p_modelState, callBack, progressMessage)
            End Sub

        End Class

        Private Class CoreCacheManager
            Implements ICoreCache
            Private Const mc_CacheFolder As String = "LocalCache"
            Private m_path As String

            Public Property Path As String Implements ICoreCache.Path
                Get
                    Return m_path
                End Get
                Set(ByVal value As String)
                    m_path = value
                End Set
            End Property

            Public Sub New()
                MyBase.New()

                ' For example, an application run from C:\App caches under C:\App\LocalCache; the
                ' folder is not created here, and the Path setter can redirect it.
                Me.Path = IO.Path.Combine(My.Application.Info.DirectoryPath, mc_CacheFolder)
            End Sub
        End Class

    End Class

End Namespace
