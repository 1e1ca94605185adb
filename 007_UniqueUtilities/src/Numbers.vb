Imports System.Windows.Forms

''' <summary>
''' Shared helpers for machine identity, range checks, phone digits, key filtering and random
''' numbers.
''' </summary>
Public Class Numbers
    ''' <summary>
    ''' In Seconds
    ''' </summary>
    ''' <value>5 Minutes</value>
    ''' <returns>300</returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property DefaultHeartbeatCycleTimeInSeconds() As Integer
        Get
            Return 300
        End Get
    End Property
    ''' <summary>
    ''' Returns Current Computer's IP Address
    ''' </summary>
    ''' <value></value>
    ''' <returns>Current Computer's IP Address or Network Card's IP Address</returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property IPAddress(ByVal Type As System.Net.Sockets.AddressFamily) As String
        Get
            'Returns Current Computer's IP Address
            Dim strHostName As String = _
                System.Net.Dns.GetHostName()
            Dim iphe As System.Net.IPHostEntry = _
                System.Net.Dns.GetHostEntry(strHostName)

            ' The first address of the requested family wins, in the order DNS lists them, so a
            ' machine with several cards reports only one. If none matches, the result is an empty
            ' string.
            For Each ipheal As System.Net.IPAddress In iphe.AddressList
                If ipheal.AddressFamily = Type Then
                    Return ipheal.ToString()
                End If
            Next
            Return String.Empty
        End Get
    End Property
    Public Shared ReadOnly Property ComputerName() As String
        Get
            Return System.Environment.MachineName
        End Get
    End Property
    ''' <summary>
    ''' Filled on first read and kept for the life of the process. If no card qualifies, it stays
    ''' empty and the scan runs again on the next read.
    ''' </summary>
    Private Shared m_macAddresses As String = String.Empty
    ''' <summary>
    ''' Retrieves the Physical Hardware Address of active or in use Network Cards
    ''' </summary>
    Public Shared ReadOnly Property MacAddresses() As String
        Get
            If m_macAddresses = String.Empty Then
                Dim intCounter As Integer = 0
                Dim isInUse As Boolean = False
                For Each nic As System.Net.NetworkInformation.NetworkInterface In _
                  System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                    ' Only Unknown and Loopback are skipped. Every other interface type counts,
                    ' whether or not it is up.
                    Select Case nic.NetworkInterfaceType
                        Case System.Net.NetworkInformation.NetworkInterfaceType.Unknown, _
                             System.Net.NetworkInformation.NetworkInterfaceType.Loopback
                            isInUse = False
                        Case Else
                            isInUse = True
                    End Select
                    ' Output the MAC Addresses separated by a pipe
                    If intCounter > 0 AndAlso isInUse Then m_macAddresses &= _
                      "|"
                    If isInUse Then
                        m_macAddresses &= nic.GetPhysicalAddress().ToString

                        intCounter += 1
                    End If
                Next
            End If
            Return m_macAddresses
        End Get
    End Property
    ''' <summary>
    ''' The rules are checked in this order: start &gt;= minimum, end &lt;= maximum, start &lt;=
    ''' end. The first rule that fails is the one reported. Ampersands are removed from both names
    ''' before they become the exception's ParamName.
    ''' </summary>
    Public Shared Sub WithinAcceptableRange(ByVal startValue As Integer, ByVal endValue As Integer, ByVal minimumValue As Integer, ByVal maximumValue As Integer, ByVal startValueName As String, ByVal endValueName As String)
        startValueName = Replace(startValueName, "&", String.Empty)
        endValueName = Replace(endValueName, "&", String.Empty)
        If startValue < minimumValue Then Throw New System.ArgumentOutOfRangeException( _
            startValueName, startValue, _
            "Value is lower than the " & _
              "minimum value allowed")
        ' if value is out of valid range ... 
        If endValue > maximumValue Then Throw New System.ArgumentOutOfRangeException( _
            endValueName, endValue, _
            "Value is greater than the " & _
              "maximum value allowed")
        ' if value is less than the value of startValue ...
        If startValue > endValue Then Throw New System.ArgumentOutOfRangeException(endValueName, _
                                                                                   endValue, _
                                                                                   "Value is less than the " & _
                                                                                   startValueName)
    End Sub
    ''' <summary>
    ''' Both bounds are inclusive, so value = minimumValue or value = maximumValue passes.
    ''' </summary>
    Public Shared Sub WithinAcceptableRange(ByVal value As Integer, ByVal minimumValue As Integer, ByVal maximumValue As Integer, ByVal valueName As String)
        ' if value is out of valid range ... 
        If value < minimumValue Then Throw New System.ArgumentOutOfRangeException( _
            valueName, _
            value, "Value is lower than the minimum value allowed")
        If value > maximumValue Then Throw New System.ArgumentOutOfRangeException( _
            valueName, _
            value, "Value is greater than the maximum value allowed")
    End Sub
    ''' <summary>
    ''' Strips out Hyphens, Spaces, Tabs and Slashes
    ''' </summary>
    ''' <param name="inPhoneNumber"></param>
    ''' <returns></returns>
    Public Shared Function MakePhoneNumberWithoutAnythingButNumbers(ByVal inPhoneNumber As String) As String
        Dim sb As New System.Text.StringBuilder
        ' Throws NullReferenceException when inPhoneNumber is Nothing. Char.IsDigit also accepts
        ' non-ASCII Unicode decimal digits, so those are kept too.
        For Each c As Char In inPhoneNumber.ToCharArray
            If Char.IsDigit(c) = True Then
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Returns True when the key should be dropped. That is any character outside '0'..'9' other
    ''' than Backspace and Tab, and only when isCorrectField is True.
    ''' </summary>
    Public Shared Function IsKeyCharShouldBeNothing(ByVal isCorrectField As Boolean, ByVal KeyPress As KeyPressEventArgs) As Boolean
        Dim returnValue As Boolean = False
        If isCorrectField = True Then
            If (KeyPress.KeyChar < Chr(48) OrElse KeyPress.KeyChar > Chr(57)) AndAlso Not _
              KeyPress.KeyChar = vbBack AndAlso Not KeyPress.KeyChar = _
              vbTab Then
                returnValue = True
            End If
        End If
        Return returnValue
    End Function
    Private Shared ReadOnly m_randomGenerator As New System.Random()
    ''' <summary>
    ''' Generates A random Number Between min and max values.
    ''' </summary>
    ''' <param name="minNumber">Any non-negative integer</param>
    ''' <param name="maxNumber">Any number greater than minNumber</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GenerateRandomNumber(ByVal minNumber As Integer, ByVal maxNumber As Integer) As Integer
        Dim MyValue As Integer
        Dim MyGenerator As System.Random = m_randomGenerator
        'have to swap numbers if minNumber is > than maxNumber
        If minNumber > maxNumber Then
            Swap(Of Integer).DoSwap(minNumber, maxNumber)
        End If
        ' The upper bound of Random.Next is exclusive, so maxNumber itself is never returned.
        ' Equal bounds always give minNumber.
        SyncLock MyGenerator
            MyValue = MyGenerator.Next(minNumber, maxNumber)
        End SyncLock

        Return MyValue
    End Function
    Public Shared Function GenerateRandomNumberString(ByVal digits As Integer) As String
        Dim stb As System.Text.StringBuilder
        Dim MyGenerator As System.Random = m_randomGenerator
        Dim Min As Integer = 0 'If you want to be more creative!
        Dim Max As Integer = 9 'If you want to be more creative!
        Randomize()
        stb = New System.Text.StringBuilder()
        For k As Integer = 1 To digits
            ' Next(0, 10) gives 0-9 for each position and leading zeros are kept, so digits = 4
            ' can give "0042". A zero or negative digits gives an empty string.
            SyncLock MyGenerator
                stb.Append(MyGenerator.Next(Min, Max + 1).ToString)
            End SyncLock
        Next

        Return stb.ToString
    End Function
End Class
