' Stands in for the Remote Desktop ActiveX control (AxMSTSCLib): a plain control that holds its settings and reports that no remote desktop can be reached here.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports MSTSCLib

Namespace AxMSTSCLib
    Public Class AxMsRdpClient7NotSafeForScripting
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly fOcx As MsRdpClient7NotSafeForScripting
        Private fConnected As Boolean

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

        ''' <summary>No remote desktop can be reached here: the connection ends at once, as a failed one does.</summary>
        Public Sub Connect()
            fConnected = False
            Text = ConnectingText
            Refresh()
            Text = DisconnectedText
            Invalidate()
            ' 516 is the control's reason for "the remote computer could not be reached".
            RaiseEvent OnDisconnected(Me, New IMsTscAxEvents_OnDisconnectedEvent(516))
        End Sub

        Public Sub Disconnect()
            If fConnected Then fConnected = False
            Text = DisconnectedText
            Invalidate()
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
