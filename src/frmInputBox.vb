' Modal prompt that collects one text value from the user. The constructor picks a single-line or
' multi-line editor and seeds both with the starting value. Load applies the caption and message.
' Shown focuses the visible editor. OK copies that editor's text into Input before closing with an
' OK result.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports System.Runtime.InteropServices

Public Class frmInputBox
    ''' <summary>
    ''' Stays Nothing unless OK is pressed with non-empty text, so callers need both DialogResult
    ''' and a Nothing check.
    ''' </summary>
    Public Input As String
    Private Caption As String
    Private InitialFormSize As Size
    Private InitialMessageBottom As Integer
    Private Message As String
    Private MultiLine As Boolean = False

    Public Sub New(ByVal Message As String, ByVal Caption As String, ByVal Value As String, Optional ByVal MultiLine As Boolean = False)
        InitializeComponent()

        Me.Caption = Caption
        Me.Message = Message
        Me.MultiLine = MultiLine
        ' Only one layout item is visible, but both editors get Value.
        lciMemo.SetVisible(MultiLine)
        lciSingleLine.SetVisible(Not MultiLine)
        Me.txtInput.EditValue = Value
        Me.txtMemo.EditValue = Value
        Me.InitialFormSize = Me.Size
        Me.InitialMessageBottom = lblMessage.Bottom
        btnOK.ImageOptions.SvgImage = Images.OkSvg
        btnOK.ImageOptions.SvgImageSize = New Size(16, 16)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim s As String
        If MultiLine Then
            s = CType(txtMemo.EditValue, String)
        Else
            s = CType(txtInput.EditValue, String)
        End If

        ' Empty or Nothing text leaves Input unchanged, yet the dialog still closes with OK.
        If Not String.IsNullOrEmpty(s) Then
            Me.Input = s.ToString
        End If


        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = Me.Message
        Me.Text = Me.Caption
        Me.lblMessage.Text = Me.Message
    End Sub

    ''' <summary>
    ''' Focus is set here because controls cannot take focus before the form is visible.
    ''' </summary>
    Private Sub frmInputBox_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If MultiLine Then
            txtMemo.Focus()
        Else
            txtInput.Focus()
        End If
    End Sub

    Private Sub lblMessage_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMessage.Resize
    End Sub
End Class
