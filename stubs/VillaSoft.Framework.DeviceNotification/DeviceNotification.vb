' Stand-in for VillaSoft.Framework.DeviceNotification: there are no device notifications here, so Removed is raised only through RaiseRemoved.
Namespace VillaSoft.Framework.DeviceNotification

    Public Class VSDeviceNotificationEventArgs
        Inherits EventArgs

        Private ReadOnly m_DeviceName As String

        Public Sub New(ByVal deviceName As String)
            m_DeviceName = deviceName
        End Sub

        Public ReadOnly Property DeviceName As String
            Get
                Return m_DeviceName
            End Get
        End Property

    End Class

    Public Class VSDeviceNotification

        Public Event Removed As EventHandler(Of VSDeviceNotificationEventArgs)

        Public Sub New(ByVal owner As Control, ByVal interfaceClass As Guid)
        End Sub

        ''' <summary>Raises Removed as if the named device had been unplugged (for tests).</summary>
        Public Sub RaiseRemoved(ByVal deviceName As String)
            RaiseEvent Removed(Me, New VSDeviceNotificationEventArgs(deviceName))
        End Sub

    End Class

End Namespace
