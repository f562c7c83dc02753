' Lets the user search suburb records by partial suburb, state and postcode text, then pick one.
' Filter text from the three editors becomes an XPO LIKE criteria, and the matches load into the
' grid as an XPView over the form's own UnitOfWork. Choosing a row, by button click or Enter,
' copies its Suburb, State and PostCode into the public properties and closes the form with OK.
' Callers read those properties once the dialog returns OK; Cancel does not set them.
Imports DevExpress.Xpo
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors.Controls
Public Class frmSuburbSelector

    Private _postCode As String
    Private _state As String
    Private _suburb As String

    ''' <summary>
    ''' Created once in the constructor and shared by every view this form builds.
    ''' </summary>
    Private Session As UnitOfWork

    ''' <summary>
    ''' Holds the view currently bound to the grid, so the previous one can be disposed when a new
    ''' search replaces it.
    ''' </summary>
    Private SuburbView As XPView

    Public Property PostCode As String
        Get
            Return Me._postCode
        End Get
        Set(ByVal value As String)
            Me._postCode = value
        End Set
    End Property

    Public Property State As String
        Get
            Return Me._state
        End Get
        Set(ByVal value As String)
            Me._state = value
        End Set
    End Property

    Public Property Suburb As String
        Get
            Return Me._suburb
        End Get
        Set(ByVal value As String)
            Me._suburb = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Session = DataModule.CreateSession()

    End Sub

    ''' <summary>
    ''' Each non-empty editor adds a contains-style LIKE condition, and the conditions are joined
    ''' with AND. With all three empty the criteria stays Nothing, so the view is unfiltered and
    ''' loads every suburb. For example, Suburb "park" and State "VI" give Suburb LIKE '%park%' AND
    ''' State LIKE '%VI%'.
    ''' </summary>
    Private Sub FilterSuburbs()

        Using wh As New xUtils.WaitHelper

            Dim ocB As CriteriaOperator = Nothing

            If Not String.IsNullOrEmpty(Me.SuburbEdit.EditValue) Then

                ocB = New BinaryOperator("Suburb", String.Format("%{0}%", Me.SuburbEdit.EditValue), BinaryOperatorType.Like)

            End If
            If Not String.IsNullOrEmpty(Me.StateEdit.EditValue) Then

                Dim operatorS As New BinaryOperator("State", String.Format("%{0}%", Me.StateEdit.EditValue), BinaryOperatorType.Like)
                If ocB Is Nothing Then
                    ocB = operatorS
                Else
                    ocB = CriteriaOperator.And(ocB, operatorS)
                End If
            End If
            If Not String.IsNullOrEmpty(Me.PostcodeEdit.EditValue) Then

                Dim operatorP As New BinaryOperator("PostCode", String.Format("%{0}%", Me.PostcodeEdit.EditValue), BinaryOperatorType.Like)
                If ocB Is Nothing Then
                    ocB = operatorP
                Else
                    ocB = CriteriaOperator.And(ocB, operatorP)
                End If
            End If


            ' Geozone.Display is read through the Geozone reference of each suburb record.
            Dim xpv As New XPView(Me.Session, GetType(SuburbData), "Suburb;State;PostCode;Geozone.Display", ocB)

            ' The grid is rebound to the new view first, so it never points at a view that has
            ' already been disposed.
            SuburbGrid.DataSource = xpv
            If Me.SuburbView IsNot Nothing Then
                Me.SuburbView.Dispose()
            End If
            Me.SuburbView = xpv

        End Using


    End Sub

    Private Sub RepositoryItemButtonEdit1_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEdit1.ButtonClick

        Me.SelectCurrentSuburb()

    End Sub

    Private Sub RepositoryItemButtonEdit1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RepositoryItemButtonEdit1.KeyUp

        If e.KeyCode = Keys.Enter Then
            Me.SelectCurrentSuburb()
        End If

    End Sub

    Private Sub SelectCurrentSuburb()

        ' Group rows and other non-data handles carry no record, so nothing is selected for them.
        If Me.SuburbGridView.IsDataRow(Me.SuburbGridView.FocusedRowHandle) = False Then Exit Sub

        Dim o As ViewRecord = TryCast(Me.SuburbGridView.GetFocusedRow(), ViewRecord)
        If o Is Nothing Then Exit Sub

        ' Reading by property name works only while these names match the property list given to
        ' the XPView in FilterSuburbs.
        Me.Suburb = o("Suburb")
        Me.State = o("State")
        Me.PostCode = o("PostCode")

        ' Setting DialogResult on a form shown modally closes it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK


    End Sub

    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click

        Me.FilterSuburbs()

    End Sub


    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel


    End Sub

    Private Sub SimpleButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton3.Click

        ' Switches the tip panel's visibility and keeps the button caption describing the next
        ' action.
        If Me.TipPanel.Visible = True Then
            Me.TipPanel.Visible = False
            Me.SimpleButton3.Text = "Show Tips"
        Else
            Me.TipPanel.Visible = True
            Me.SimpleButton3.Text = "Hide Tips"
        End If


    End Sub

    ''' <summary>
    ''' Shared by all three filter editors: Enter runs the search, and Down moves focus into the
    ''' grid so a row can be chosen from the keyboard.
    ''' </summary>
    Private Sub SuburbEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SuburbEdit.KeyUp, StateEdit.KeyUp, PostcodeEdit.KeyUp

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then

            Me.FilterSuburbs()

        ElseIf e.KeyCode = Keys.Down Then

            Me.SuburbGridView.Focus()

        End If

    End Sub

    Private Sub SuburbGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuburbGrid.Click

    End Sub

    Private Sub SuburbGridView_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SuburbGridView.KeyUp

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then

            Me.SelectCurrentSuburb()

        End If

    End Sub

    Private Sub TipLabel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TipLabel.Resize

    End Sub
End Class
