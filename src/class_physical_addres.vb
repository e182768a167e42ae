Imports System.Security.Cryptography
Imports System.Net.NetworkInformation
Public Class class_physical_addres
    Implements IDisposable

    ''' <summary>
    ''' Returns the address of the first interface, in the order GetAllNetworkInterfaces yields
    ''' them, whose type is neither Loopback nor Tunnel. The value is hex digits with no separators,
    ''' for example "001A2B3C4D5E". If no interface qualifies, the result is an empty string.
    ''' </summary>
    Public Function getAddress() As String
        Dim interface_ As System.Net.NetworkInformation.NetworkInterface
        For Each interface_ In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            With interface_
                ' Operational status is not checked, so an interface that is down or virtual can
                ' still be chosen.
                If Not _
                    (.NetworkInterfaceType = NetworkInterfaceType.Loopback OrElse _
                     .NetworkInterfaceType = NetworkInterfaceType.Tunnel) Then
                    Return .GetPhysicalAddress.ToString()
                End If
            End With
        Next
        Return ""
    End Function

#Region "IDisposable Support"
    Private disposed As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Any access after Dispose throws ObjectDisposedException through CheckIfDisposed; getAddress
    ''' does not check.
    ''' </summary>
    Public Property ThisProperty() As Integer
        Get
            CheckIfDisposed()
            Return ThisPropertyValue
        End Get
        Set(ByVal value As Integer)
            CheckIfDisposed()
            ThisPropertyValue = value
        End Set
    End Property

    Private ThisPropertyValue As Integer


    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString, "This object has been disposed.")
        End If
    End Sub

    ' Protected implementation of Dispose pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
            End If

        End If
        ' The flag is the only lasting effect of Dispose, and only ThisProperty reads it.
        Me.disposed = True
        MyBase.Finalize()
    End Sub
#End Region
End Class
