' Stand-in for DevExpress.XtraEditors.XtraForm, XtraUserControl and XtraScrollableControl: plain WinForms containers with look-and-feel settings kept.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    Public Class FormIconOptions
        Private ReadOnly fForm As Form
        Public Sub New(form As Form)
            fForm = form
        End Sub
        Public Property Icon As Icon
            Get
                Return fForm.Icon
            End Get
            Set(value As Icon)
                fForm.Icon = value
            End Set
        End Property
        ''' <summary>
        ''' Image, SvgImage and ShowIcon are only stored and never reach the form here, unlike
        ''' DevExpress, where they set or hide the form's title-bar icon; only Icon passes through
        ''' to the form.
        ''' </summary>
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property ShowIcon As Boolean = True
    End Class

    Public Class XtraForm
        Inherits Form

        Public Sub New()
            LookAndFeel = New UserLookAndFeel(Me)
            IconOptions = New FormIconOptions(Me)
            AddHandler LookAndFeel.StyleChanged, Sub() OnLookAndFeelChanged()
        End Sub

        ' Mono's Form measures docked children poorly: the size the docked edges and placed controls need, fill aside.
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim w = 0, h = 0
            For Each c As Control In Controls
                If Not c.Visible Then Continue For
                Select Case c.Dock
                    Case DockStyle.Top, DockStyle.Bottom : h += c.Height : w = Math.Max(w, c.Width)
                    Case DockStyle.Left, DockStyle.Right : w += c.Width : h = Math.Max(h, c.Height)
                    Case DockStyle.None : w = Math.Max(w, c.Right) : h = Math.Max(h, c.Bottom)
                End Select
            Next
            Return SizeFromClientSize(New Size(w, h))
        End Function

        ' Mono leaves its MDI window manager's handlers on a form taken out of its MDI parent, where they throw: unhooked first.
        Public Shadows Property MdiParent As Form
            Get
                Return MyBase.MdiParent
            End Get
            Set(value As Form)
                If value Is Nothing AndAlso MyBase.MdiParent IsNot Nothing Then UnhookMdiWindowManager()
                MyBase.MdiParent = value
            End Set
        End Property

        Private Sub UnhookMdiWindowManager()
            Const flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim entry = GetType(ComponentModel.EventHandlerList).GetField("_head", flags)?.GetValue(Events)
            While entry IsNot Nothing
                Dim t = entry.GetType()
                Dim handler = TryCast(t.GetField("_handler", flags).GetValue(entry), [Delegate])
                If handler IsNot Nothing Then
                    For Each d In handler.GetInvocationList()
                        If d.Target?.GetType().Name = "MdiWindowManager" Then Events.RemoveHandler(t.GetField("_key", flags).GetValue(entry), d)
                    Next
                End If
                entry = t.GetField("_next", flags).GetValue(entry)
            End While
        End Sub

        Public ReadOnly Property LookAndFeel As UserLookAndFeel
        Public ReadOnly Property IconOptions As FormIconOptions
        ''' <summary>
        ''' Appearance, AllowFormGlass, FormBorderEffect and HtmlText are stored but never read in
        ''' this stub, so setting them changes nothing on screen, unlike DevExpress, where they
        ''' alter how the form is drawn.
        ''' </summary>
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AllowFormGlass As DefaultBoolean
        Public Property FormBorderEffect As Integer
        Public Property HtmlText As String

        Protected Overridable Sub OnLookAndFeelChanged()
        End Sub

        Private fShownBefore As Boolean

        ' Hiding a modal dialog ends it; Mono then leaves the forms it disabled disabled (Windows enables them again).
        ' Mono also keeps a reused dialog's last result, so closing it from its frame gave that answer again.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            If Visible AndAlso Modal AndAlso fShownBefore Then DialogResult = DialogResult.None
            If Visible Then fShownBefore = True
            MyBase.OnVisibleChanged(e)
            If Visible OrElse Not Modal Then Return
            Dim forms = Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot Me).ToList()
            If forms.Any(Function(f) f.Modal AndAlso f.Visible) Then Return
            For Each f In forms
                f.Enabled = True
            Next
        End Sub
    End Class

    Public Class XtraUserControl
        Inherits UserControl

        Public Sub New()
            LookAndFeel = New UserLookAndFeel(Me)
            AddHandler LookAndFeel.StyleChanged, Sub() OnLookAndFeelChanged()
        End Sub

        Public ReadOnly Property LookAndFeel As UserLookAndFeel
        Public ReadOnly Property Appearance As New AppearanceObject

        Protected Overridable Sub OnLookAndFeelChanged()
        End Sub
    End Class

    Public Class XtraScrollableControl
        Inherits ScrollableControl

        Public Sub New()
            AutoScroll = True
            LookAndFeel = New UserLookAndFeel(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As UserLookAndFeel
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

End Namespace
