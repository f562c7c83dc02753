Imports System.Threading

''' <summary>
''' Hosts one ActiveX RDP client control, MSRDP, which is created in code. The overridden members
''' below pass connection settings through to it, so SetupRDP must have finished before anything
''' touches AdvancedSettings or MSRDPOcx.
''' </summary>
Public Class RDPClient7
    Public Sub New()
        InitializeComponent()
        MSRDP = New AxMSTSCLib.AxMsRdpClient7NotSafeForScripting()
        Me.SuspendLayout()
        ' BeginInit and EndInit wrap the property assignments and SetupRDP, so the control takes
        ' all of them as one initialization batch.
        CType(MSRDP, System.ComponentModel.ISupportInitialize).BeginInit()
        MSRDP.Dock = System.Windows.Forms.DockStyle.Fill
        MSRDP.Enabled = True
        MSRDP.Location = New System.Drawing.Point(0, 0)
        MSRDP.Name = "MSRDP"
        MSRDP.Size = New System.Drawing.Size(516, 469)
        MSRDP.TabIndex = 0
        ' CreateControl forces the control and its window to be created. SetupRDP waits on
        ' MSRDP.Created before it asks for the underlying OCX.
        MSRDP.CreateControl()
        Me.Controls.Add(MSRDP)
        ' SetupRDP runs here, before EndInit, and runs again from the Load handler. It writes
        ' fixed values, so the second pass only differs by picking up a Resolution that was
        ' changed in between.
        SetupRDP()
        CType(MSRDP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Public Overrides Sub Close()

    End Sub

    Public Overrides Sub Connect()
        ' Resolution is read again at connect time, so a size chosen after construction replaces
        ' the one SetupRDP wrote. With nothing chosen, 1280 by 800 is sent.
        MSRDP.DesktopHeight = Resolution.Height
        MSRDP.DesktopWidth = Resolution.Width
        MSRDP.Connect()
    End Sub

    Public Overrides Sub Disconnect()
        MSRDP.Disconnect
    End Sub

    ''' <summary>
    ''' The OnDisconnected, OnFatalError, OnLoginComplete and OnWarning handlers are subscribed but
    ''' have empty bodies, so these events lead to no action in this class.
    ''' </summary>
    Private Sub MSRDP_Disconnected(sender As Object, e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent) Handles MSRDP.OnDisconnected


    End Sub

    Private Sub MSRDP_OnFatalError(sender As Object, e As AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent) Handles MSRDP.OnFatalError

    End Sub

    Private Sub MSRDP_OnLoginComplete(sender As Object, e As System.EventArgs) Handles MSRDP.OnLoginComplete

    End Sub

    Private Sub MSRDP_OnLogonError(sender As Object, e As Belnorex.RDP.IMsTscAxEvents_OnLogonError)

    End Sub

    ''' <summary>
    ''' Returning True lets the control go on with the connection for whatever public key the server
    ''' presents; nothing in e is inspected.
    ''' </summary>
    Private Function MSRDP_OnReceivedTSPublicKey(sender As Object, e As AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent) As Boolean Handles MSRDP.OnReceivedTSPublicKey
        Return True
    End Function

    Private Sub MSRDP_Warning(sender As Object, e As AxMSTSCLib.IMsTscAxEvents_OnWarningEvent) Handles MSRDP.OnWarning

    End Sub


    ''' <summary>
    ''' This is an in-procedure variable of the other RDP Client ActiveX control in order to access the OCX COM object's non-scriptable properties.
    ''' </summary>
    Friend WithEvents MSRDPOcx As MSTSCLib.MsRdpClient7NotSafeForScripting

    Private Sub SetupRDP()
        Try
            ' Pumps Windows messages every 50 ms until the control reports Created. If Created
            ' never becomes true, the loop does not end.
            Do
                Thread.Sleep(50)
                Application.DoEvents()
            Loop While Not MSRDP.Created
            ' TryCast gives Nothing instead of throwing when the OCX lacks the version 7
            ' interface, so MSRDPOcx can be Nothing after this line.
            MSRDPOcx = TryCast(MSRDP.GetOcx(), MSTSCLib.MsRdpClient7NotSafeForScripting)
        Catch ex As System.Runtime.InteropServices.COMException
            ' On a COM failure the partly built control is removed from Controls, disposed and
            ' cleared. The exception is then rethrown to the constructor or Load handler that
            ' called SetupRDP.
            Controls.Remove(MSRDP)
            MSRDP.Dispose()
            MSRDP = Nothing
            Throw
        End Try

        MSRDP.ConnectingText = "Connecting to pricing tool server..."
        MSRDP.DisconnectedText = "Disconnected from pricing tool server"
        ' Minus one is the COM value for True in these integer-typed flags, and the same holds for
        ' the other -1 assignments below.
        MSRDP.AdvancedSettings7.DisableCtrlAltDel = -1

        MSRDP.AdvancedSettings7.GrabFocusOnConnect = True

        MSRDP.AdvancedSettings7.allowBackgroundInput = -1
        MSRDP.AdvancedSettings2.BitmapPeristence = 0
        MSRDP.AdvancedSettings7.EnableMouse = -1 'Enable always as users use the mouse a lot
        MSRDP.AdvancedSettings7.SmartSizing = True
        MSRDP.AdvancedSettings7.EnableAutoReconnect = True
        MSRDP.AdvancedSettings7.EnableCredSspSupport = True
        MSRDP.AdvancedSettings7.Compress = -1
        ' server authentication level
        MSRDP.AdvancedSettings7.AuthenticationLevel = 2

        ' Gives the control the current or default size during setup; Connect writes the size
        ' again just before connecting.
        MSRDP.DesktopHeight = Resolution.Height
        MSRDP.DesktopWidth = Resolution.Width
    End Sub


    Private Sub TerminalServer_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

    End Sub
    ''' <summary>
    ''' Runs SetupRDP a second time. The wait loop exits on its first check because the control
    ''' already exists.
    ''' </summary>
    Private Sub TerminalServer_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        SetupRDP()
    End Sub

    ''' <summary>
    ''' The getter returns this cached copy, not the control's own Domain, so both stay in step only
    ''' through this setter.
    ''' </summary>
    Private _domain As String
    Public Overrides Property Domain() As String
        Get
            Return _domain
        End Get
        Set(value As String)
            _domain = value
            MSRDP.Domain = value
        End Set
    End Property

    Private _password As String
    Public Overrides Property Password() As String
        Get
            Return _password
        End Get
        Set(value As String)
            ' The new value is always cached, but it is pushed to both the control and MSRDPOcx
            ' only when it is non-empty. Setting Nothing or "" therefore leaves the earlier
            ' password in the control while the getter returns the empty value.
            _password = value
            If Not String.IsNullOrEmpty(Password) Then
                MSRDP.AdvancedSettings2.ClearTextPassword = Password
                Me.MSRDPOcx.ClearTextPassword = Password
            End If
        End Set
    End Property

    Private fResolution As RDPResolutionInfo
    Public Overrides Property Resolution As RDPResolutionInfo
        Get
            If fResolution Is Nothing Then
                ' With no resolution chosen, the 1280 by 800 entry is returned without being
                ' stored, so fResolution stays Nothing until the setter runs. First would throw if
                ' that entry were missing from the list.
                Return ResolutionsAvailable.First(Function(o) o.Width = 1280 AndAlso o.Height = 800)
            Else
                Return fResolution
            End If
        End Get
        Set(value As RDPResolutionInfo)
            fResolution = value
        End Set
    End Property

    Private fResolutionsAvailable As List(Of RDPResolutionInfo)
    Public Overrides ReadOnly Property ResolutionsAvailable As List(Of RDPResolutionInfo)
        Get
            ' The list is built on first read and cached. The same List instance is returned every
            ' time, so a caller's changes to it are seen by later reads and by the default lookup
            ' in Resolution.
            If fResolutionsAvailable Is Nothing Then
                fResolutionsAvailable = New List(Of RDPResolutionInfo)
                fResolutionsAvailable.Add(New RDPResolutionInfo(1024, 768))
                fResolutionsAvailable.Add(New RDPResolutionInfo(1280, 800))
                fResolutionsAvailable.Add(New RDPResolutionInfo(1366, 768))
                fResolutionsAvailable.Add(New RDPResolutionInfo(1440, 900))
                fResolutionsAvailable.Add(New RDPResolutionInfo(1600, 900)) 'Extended screen.
                fResolutionsAvailable.Add(New RDPResolutionInfo(1920, 1080)) '1080p resolution.
            End If
            Return fResolutionsAvailable
        End Get
    End Property


    Public Overrides Property RunOnConnect As String
        Get
            ' There is no local copy; the value lives only in the control's
            ' SecuredSettings.StartProgram.
            Return MSRDP.SecuredSettings.StartProgram
        End Get
        Set(value As String)
            MSRDP.SecuredSettings.StartProgram = value
        End Set
    End Property

    Public Overrides Property Server As String
        Get
            Return MSRDP.Server
        End Get
        Set(value As String)
            ' "host:3390" gives server "host" and port 3390. "host:abc" fails TryParse, which sets
            ' myPort to 0, and it is reset to 3389. A value with no colon, or with two or more
            ' such as "a:b:c", is used whole with port 3389.
            Dim myServer As String = String.Empty
            Dim myPort As Integer = 3389
            If value.Contains(":") AndAlso value.IndexOf(":"c) = value.LastIndexOf(":"c) Then
                myServer = value.Split(":"c)(0)
                If Not Integer.TryParse(value.Split(":"c)(1), myPort) Then myPort = 3389
            Else
                myServer = value
            End If
            MSRDP.Server = myServer
            MSRDP.AdvancedSettings2.RDPPort = myPort
            ' The title keeps the raw text including any port, while the getter returns only the
            ' host part stored in MSRDP.Server.
            MSRDP.FullScreenTitle = value
        End Set
    End Property

    Public Overrides Property Username As String
        Get
            ' The user name is kept only in the control, unlike Domain and Password, which are
            ' also cached in fields.
            Return MSRDP.UserName
        End Get
        Set(value As String)
            MSRDP.UserName = value
        End Set
    End Property

End Class
