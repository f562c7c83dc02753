' Stands in for the Remote Desktop ActiveX control (AxMSTSCLib): a plain control that holds its settings, reaches the server's port and shows the session's state as text (no remote desktop is drawn).
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports MSTSCLib

Namespace AxMSTSCLib
    Public Class AxMsRdpClient7NotSafeForScripting
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly fOcx As MsRdpClient7NotSafeForScripting
        Private fSocket As Net.Sockets.TcpClient

        ''' <summary>
        ''' Only OnDisconnected is ever raised by this stub; OnFatalError, OnLoginComplete,
        ''' OnReceivedTSPublicKey and OnWarning are declared but never fire, while the real control
        ''' raises them as a session proceeds.
        ''' </summary>
        Public Event OnDisconnected As IMsTscAxEvents_OnDisconnectedEventHandler
        Public Event OnFatalError As IMsTscAxEvents_OnFatalErrorEventHandler
        Public Event OnLoginComplete As EventHandler
        Public Event OnReceivedTSPublicKey As IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler
        Public Event OnWarning As IMsTscAxEvents_OnWarningEventHandler

        Public Sub New()
            Me.New(New MsRdpClient7NotSafeForScripting)
        End Sub

        Protected Sub New(ocx As MsRdpClient7NotSafeForScripting)
            fOcx = ocx
            BackColor = Color.Black
            ForeColor = Color.White
        End Sub

        Public Property Server As String
        Public Property UserName As String
        Public Property Domain As String
        Public Property DesktopWidth As Integer
        Public Property DesktopHeight As Integer
        Public Property FullScreenTitle As String
        Public Property ConnectingText As String
        Public Property DisconnectedText As String
        Public ReadOnly Property AdvancedSettings2 As New IMsRdpClientAdvancedSettings
        Public ReadOnly Property AdvancedSettings7 As IMsRdpClientAdvancedSettings
            Get
                Return AdvancedSettings2
            End Get
        End Property
        Public ReadOnly Property SecuredSettings As New IMsTscSecuredSettings

        Public Function GetOcx() As Object
            Return fOcx
        End Function

        ''' <summary>0 disconnected, 1 connected, 2 connecting.</summary>
        Public ReadOnly Property Connected As Short

        ''' <summary>Shows the connecting text and reaches Server on the RDP port in the background; an unreachable server ends as a failed connection does.</summary>
        Public Sub Connect()
            Disconnect(False)
            Dim socket As New Net.Sockets.TcpClient
            fSocket = socket
            _Connected = 2
            Show(ConnectingText)
            socket.ConnectAsync(Server, AdvancedSettings2.RDPPort).ContinueWith(Sub(t) BeginInvoke(New Action(Sub() Reached(socket, t.Exception Is Nothing))))
        End Sub

        Private Sub Reached(socket As Net.Sockets.TcpClient, ok As Boolean)
            If socket IsNot fSocket Then Return
            If Not ok Then
                ' 516: the remote computer could not be reached.
                Ended(516)
                Return
            End If
            ' Reaching the TCP port is enough to count as connected here, and the user name,
            ' domain and password are never sent, whereas the real control runs the Remote Desktop
            ' protocol and logs on before it reports a connection.
            _Connected = 1
            Show($"{Server}:{AdvancedSettings2.RDPPort} {UserName} {DesktopWidth} x {DesktopHeight}")
        End Sub

        Public Sub Disconnect()
            Disconnect(True)
        End Sub

        Private Sub Disconnect(raise As Boolean)
            If _Connected = 0 Then Return
            ' 1: disconnected by the user.
            If raise Then Ended(1) Else Ended(0)
        End Sub

        Private Sub Ended(reason As Integer)
            fSocket?.Close()
            fSocket = Nothing
            _Connected = 0
            Show(DisconnectedText)
            If reason <> 0 Then RaiseEvent OnDisconnected(Me, New IMsTscAxEvents_OnDisconnectedEvent(reason))
        End Sub

        Private Overloads Sub Show(state As String)
            Text = state
            Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then fSocket?.Close()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxMsRdpClient8NotSafeForScripting
        Inherits AxMsRdpClient7NotSafeForScripting
        Public Sub New()
            MyBase.New(New MsRdpClient8NotSafeForScripting)
        End Sub
    End Class

    Public Delegate Sub IMsTscAxEvents_OnDisconnectedEventHandler(sender As Object, e As IMsTscAxEvents_OnDisconnectedEvent)
    Public Delegate Sub IMsTscAxEvents_OnFatalErrorEventHandler(sender As Object, e As IMsTscAxEvents_OnFatalErrorEvent)
    Public Delegate Sub IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler(sender As Object, e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent)
    Public Delegate Sub IMsTscAxEvents_OnWarningEventHandler(sender As Object, e As IMsTscAxEvents_OnWarningEvent)

    Public Class IMsTscAxEvents_OnDisconnectedEvent
        Public discReason As Integer
        Public Sub New(discReason As Integer)
            Me.discReason = discReason
        End Sub
    End Class

    Public Class IMsTscAxEvents_OnFatalErrorEvent
        Public errorCode As Integer
        Public Sub New(errorCode As Integer)
            Me.errorCode = errorCode
        End Sub
    End Class

    Public Class IMsTscAxEvents_OnReceivedTSPublicKeyEvent
        Public publicKey As String
        Public fContinueLogon As Boolean = True
        Public Sub New(publicKey As String)
            Me.publicKey = publicKey
        End Sub
    End Class

    Public Class IMsTscAxEvents_OnWarningEvent
        Public warningCode As Integer
        Public Sub New(warningCode As Integer)
            Me.warningCode = warningCode
        End Sub
    End Class
End Namespace
