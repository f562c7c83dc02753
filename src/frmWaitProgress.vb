''' <summary>The "please wait" window shown while a long task runs: a caption, what is happening, and a moving bar.</summary>
Public Class frmWaitProgress
    Inherits DevExpress.XtraWaitForm.WaitForm

    ''' <summary>
    ''' The caption and description keep these default texts until SetCaption or SetDescription
    ''' replaces them.
    ''' </summary>
    Private ReadOnly lblCaption As New Label With {.Dock = DockStyle.Top, .Height = 24, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold), .Text = "Please Wait"}
    Private ReadOnly lblDescription As New Label With {.Dock = DockStyle.Top, .Height = 36, .Text = "Loading ..."}
    Private ReadOnly barProgress As New ProgressBar With {.Dock = DockStyle.Top, .Height = 14, .Style = ProgressBarStyle.Marquee}

    Public Sub New()
        ClientSize = New Size(300, 90)
        Padding = New Padding(10)
        ' All three dock to the top and the last one added docks first, so the caption ends up at
        ' the top, the description under it and the bar at the bottom.
        Controls.Add(barProgress)
        Controls.Add(lblDescription)
        Controls.Add(lblCaption)
    End Sub

    Public Overrides Sub SetCaption(caption As String)
        MyBase.SetCaption(caption)
        lblCaption.Text = caption
    End Sub

    Public Overrides Sub SetDescription(description As String)
        MyBase.SetDescription(description)
        lblDescription.Text = description
    End Sub
End Class
