' Searches GridABR1 by business name, ABN or ACN and copies the chosen result into four editors
' supplied by the caller. The constructor keeps those editors and, if the trading-name editor
' already holds text, runs a search at once. The search button and the Enter key share one handler
' that branches on optType. When GridABR1 raises ValuesChanged, the editors are filled and the
' dialog closes with OK.
Imports DevExpress.XtraEditors

Public Class frmABRSearch

    Public Sub New(ByRef ABNHolder As BaseEdit, ByRef ACNHolder As BaseEdit, ByRef TradingNameHolder As BaseEdit,
                   ByRef LegalNameHolder As BaseEdit)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ABNHolder = ABNHolder
        Me.ACNHolder = ACNHolder
        Me.TradingNameHolder = TradingNameHolder
        Me.LegalNameHolder = LegalNameHolder


        ' The DBNull test comes first so that AndAlso short-circuits before a database null
        ' reaches the string check.
        If Me.TradingNameHolder.EditValue IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(Me.TradingNameHolder.EditValue) Then
            Me.txtSearch.EditValue = Me.TradingNameHolder.EditValue
            Me.SimpleButton1_Click(Me, New EventArgs())
        End If
    End Sub


    ''' <summary>
    ''' These are the caller's editors, so setting EditValue here changes the caller's form
    ''' directly.
    ''' </summary>
    Private ABNHolder As BaseEdit
    Private ACNHolder As BaseEdit
    Private LegalNameHolder As BaseEdit
    Private TradingNameHolder As BaseEdit

    Private Sub GridABR1_ValuesChanged() Handles GridABR1.ValuesChanged

        ABNHolder.EditValue = GridABR1.ABN
        ACNHolder.EditValue = GridABR1.ACN
        ' Each name falls back to the other when empty, e.g. TradingName "" with LegalName "X Pty
        ' Ltd" puts "X Pty Ltd" in both editors.
        TradingNameHolder.EditValue = If(String.IsNullOrEmpty(GridABR1.TradingName), GridABR1.LegalName, GridABR1.TradingName)
        LegalNameHolder.EditValue = If(String.IsNullOrEmpty(GridABR1.LegalName), GridABR1.TradingName, GridABR1.LegalName)
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub optType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles optType.SelectedIndexChanged

        ' Only indexes 0 to 2 are mapped; any other value leaves the label as it was.
        Dim selectedIndex As Integer = Me.optType.EditValue
        If selectedIndex = 0 Then
            Me.lciSearch.Text = "Business Name:"
        ElseIf selectedIndex = 1 Then
            Me.lciSearch.Text = "ABN:"
        ElseIf selectedIndex = 2 Then
            Me.lciSearch.Text = "ACN:"
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Try
            ' The WaitHelper is disposed at End Using even when a search throws.
            Using New xUtils.WaitHelper
                Dim selectedIndex As Integer = Me.optType.EditValue
                Dim txt As String = Me.txtSearch.EditValue
                If selectedIndex = 0 Then
                    Me.GridABR1.SearchCompany(txt)
                ElseIf selectedIndex = 1 Then
                    Me.GridABR1.SearchABN(txt)

                ElseIf selectedIndex = 2 Then
                    Me.GridABR1.SearchACN(txt)

                End If
            End Using
        Catch ex As Exception
            ' A failed search only shows the message, and the form stays open.
            XtraMessageBox.Show(String.Format("Error Occurred: {0}", ex.Message))
        End Try
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.Enter) Or (e.KeyCode = System.Windows.Forms.Keys.Return) Then
            SimpleButton1_Click(sender, New EventArgs())
            e.Handled = True
        End If
    End Sub
End Class
