''' <summary>
''' Declares the speed dial group member list form; every one of its regions here is empty.
''' </summary>
Public Class FrmSpdDialGroupMemberList

#Region " Class Members "

#End Region

#Region " Public Methods and Properties "

#End Region

#Region " Private Methods "

#End Region

#Region " Protected Methods "

#End Region

#Region " Drawing Methods "

#End Region

End Class
