Imports System.Net
Imports System.Text
Imports System.Threading.Tasks
Imports Belnorex.Extensions
Namespace xUi
''' <summary>
''' Downloads a weather page for a postcode, pulls HTML fragments out of its script lines, and shows
''' them in a browser sized to fit the content.
''' </summary>
Public Class frmWeather

    Private fUseWebProxy As Boolean
    Private PostCode As String
    Public Sub New(ByVal PostCode As String, Optional ByVal UseWebProxy As Boolean = False)
        Me.InitializeComponent()
        Me.PostCode = PostCode
        ' The loading indicator runs until CreateWebControl stops it, removes it and disposes it.
        Me.BelnorexLoading1.Start()
        Me.UseWebProxy = UseWebProxy
    End Sub
    ''' <summary>
    ''' Runs on the UI thread through Invoke from the Shown handler. It swaps the loading indicator
    ''' for a browser showing the built page.
    ''' </summary>
    Private Sub CreateWebControl(ByVal Html As String)
        Dim j As New WebBrowser
        j.Dock = System.Windows.Forms.DockStyle.Fill
        j.Location = New System.Drawing.Point(0, 0)
        j.MinimumSize = New System.Drawing.Size(20, 20)
        j.Name = "web"
        j.Size = New System.Drawing.Size(470, 514)
        j.TabIndex = 0

        Me.Controls.Add(j)
        j.BringToFront()
        BelnorexLoading1.Stop()
        Me.Controls.Remove(Me.BelnorexLoading1)

        BelnorexLoading1.Dispose()

        j.DocumentText = Html
        j.Document.Write(Html)
        Try
            ' The form is sized to the body's scroll area plus a 30-pixel margin, so 400x300
            ' content gives a 430x330 client area. Any exception here leaves the size unchanged.
            Dim ScrollRect As Rectangle = j.Document.Body.ScrollRectangle
            Dim sz As New Size(ScrollRect.Width, ScrollRect.Height)
            Me.ClientSize = Size.Add(sz, New Size(30, 30))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmWeather_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmWeather_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The download runs in a Task so the UI thread is not blocked. The result comes back to
        ' the form through Invoke.
        Dim ads As New Task(
            Sub()
                Using wc As New WebClient
                    If Not UseWebProxy Then
                        ' Setting Proxy to Nothing makes WebClient connect directly instead of
                        ' using the default proxy.
                        wc.Proxy = Nothing
                    End If
                    ' A download failure is captured rather than thrown, so the page can show the
                    ' error text instead.
                    Dim ex As Exception = Nothing
                    Dim Result As String = String.Empty
                    Try
                        Result = wc.DownloadString(New Uri($"http://www.weatherzone.com.au/woys/page_local.jsp?postcode={PostCode}"))
                    Catch ex2 As Exception
                        ex = ex2
                    End Try
                    Dim html = New StringBuilder
                    html.AppendLine("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01//EN"" ""http://www.w3.org/TR/html4/strict.dtd"">")
                    html.AppendLine("<HTML>")
                    html.AppendLine("<HEAD>")
                    html.AppendLine("<TITLE>Location Weather</TITLE>")
                    html.AppendLine("<style type=""text/css"">")
                    html.AppendLine(".weatherzone {")
                    html.AppendLine("background-color: #EFEFEF;")
                    html.AppendLine("color: #323232;")
                    html.AppendLine("font-family: Tahoma,Arial,Sans-Serif;")
                    html.AppendLine("font-size: small;")
                    html.AppendLine("Font-weight: normal;")
                    html.AppendLine("}")
                    html.AppendLine(".weatherzone_head {")
                    html.AppendLine("background-color: #4185A5;")
                    html.AppendLine("color: #EFEFEF;")
                    html.AppendLine("font-family: Tahoma,Arial,Sans-Serif;")
                    html.AppendLine("font-size: small;")
                    html.AppendLine("font-weight: bold;")
                    html.AppendLine("text-align: center;")
                    html.AppendLine("}")
                    html.AppendLine("</style>")
                    html.AppendLine("</HEAD>")
                    html.AppendLine("<BODY>")

                    If ex IsNot Nothing Then
                        ' The error summary is HTML-encoded so it shows as text, not markup.
                        html.AppendLine($"<b>Error Occurred:</b><br/>{System.Net.WebUtility.HtmlEncode(ex.ToSummaryMessage)}")
                    Else
                        ' Splitting on the CR and LF characters separately leaves empty entries
                        ' between them, and the next line skips those.
                        For Each row In Result.Split(Environment.NewLine.ToArray)
                            If String.IsNullOrEmpty(row.Trim) Then Continue For
                            ' Each row's text between the first "('" and the last "');" is kept.
                            ' For "document.write('<p>x</p>');", StartIndex is 16 and EndIndex is
                            ' 23, giving "<p>x</p>".
                            Dim StartIndex = row.IndexOf("('") + 2
                            Dim EndIndex = row.LastIndexOf("');") - 1
                            ' StartIndex below 2 means "('" was not found, since -1+2 is 1. An
                            ' EndIndex of StartIndex-1 yields an empty fragment.
                            If StartIndex < 2 OrElse EndIndex < StartIndex - 1 Then Continue For

                            Dim cleaned = row.Substring(StartIndex, row.Length - StartIndex - (row.Length - EndIndex - 1))
                            ' Fragments that start a script tag, or that mention apple.com, are
                            ' dropped.
                            If cleaned.TrimStart.StartsWith("<script", StringComparison.InvariantCultureIgnoreCase) OrElse cleaned.Contains("apple.com") Then Continue For

                            html.AppendLine(cleaned)
                        Next
                    End If
                    html.AppendLine("</BODY>")
                    html.AppendLine("</HTML>")
                    ' The form may have been closed during the download, so Invoke is only called
                    ' while the form is not disposed or disposing.
                    If Not (Me.IsDisposed OrElse Me.Disposing) Then
                        Me.Invoke(
                        Sub()
                            Me.CreateWebControl(html.ToString)
                        End Sub)
                    End If

                End Using
            End Sub)
        ads.Start()
        ads.ContinueWith(Sub(result)
                             ' The continuation runs after the task ends. Exception is set when
                             ' the task faulted, for example when Invoke threw, and the task is
                             ' disposed afterwards.
                             If result.Exception IsNot Nothing Then
                                 XtraMessageBoxEx.Show($"Error Occurred obtaining weather: {result.Exception.ToSummaryMessage}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                             End If
                             ads.Dispose()
                         End Sub)
    End Sub
    Public Property UseWebProxy As Boolean
        Get
            Return Me.fUseWebProxy
        End Get
        Set
            Me.fUseWebProxy = value
        End Set
    End Property
End Class
End Namespace
