''' <summary>
''' A two-list picker. BaseCollection holds every candidate and SelectedCollection holds the chosen
''' items. The left list shows the candidates not yet chosen, and the right list is bound to
''' SelectedCollection. The add and remove buttons change SelectedCollection and then rebuild the
''' left list through UpdateBaseDatasource. UpdateButtons enables each button from item and
''' selection counts after loading, selection changes and collection assignment. Resize splits the
''' width evenly between the lists around the button panel.
''' </summary>
Public Class BelnorexListEdit

    Private _baseCollection As System.Collections.IList
    Private _selectedCollection As System.Collections.IList

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Filters by Contains on SelectedCollection; with base {A,B,C} and selected {B}, the left list
    ''' shows A and C, and with no selected collection it shows all of them.
    ''' </summary>
    Public Sub UpdateBaseDatasource()
        If BaseCollection IsNot Nothing Then
            ' A fresh list is built each time, so the left list gets a new data source.
            Dim I As New ArrayList
            For Each T As Object In BaseCollection
                If SelectedCollection Is Nothing OrElse SelectedCollection.Contains(T) = False Then
                    I.Add(T)
                End If
            Next
            lstBase.DataSource = I
        End If
    End Sub


    ''' <summary>
    ''' Requires SelectedCollection to be set, since items are added to it directly.
    ''' </summary>
    Private Sub AddSelectedItems()
        For Each T As Object In lstBase.SelectedItems
            SelectedCollection.Add(T)
        Next
        UpdateBaseDatasource()
    End Sub


    Private Sub BMSListSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.UpdateButtons()
    End Sub

    Private Sub BMSListSelection_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' With ClientSize width 501 and a 60-wide panel, (501-60)/2 = 220.5 rounds to 220, and the
        ' right list gets the remaining 221.
        Dim W As Integer = CInt((ClientSize.Width - PanelControl1.Width) / 2)
        lstBase.Width = W
        lstBase.Height = ClientSize.Height - lstBase.Top
        PanelControl1.Left = lstBase.Right
        PanelControl1.Height = ClientSize.Height - PanelControl1.Top
        lstSelected.Left = PanelControl1.Right
        lblSelected.Left = lstSelected.Left
        lstSelected.Height = ClientSize.Height - lstSelected.Top
        lstSelected.Width = ClientSize.Width - lstBase.Width - PanelControl1.Width
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        lstBase.SelectAll()
        AddSelectedItems()
    End Sub

    Private Sub btnAddOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOne.Click
        AddSelectedItems()
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        lstSelected.SelectAll()
        RemoveSelectedItems()

    End Sub

    Private Sub btnRemoveOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveOne.Click
        RemoveSelectedItems()
    End Sub
    ''' <summary>
    ''' Both lists share this handler, so a selection change in either one refreshes the buttons.
    ''' </summary>
    Private Sub lstBase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBase.SelectedIndexChanged, lstSelected.SelectedIndexChanged
        UpdateButtons()
    End Sub

    Private Sub RemoveSelectedItems()
        ' Selected items are copied first because removing them from the bound collection can
        ' change SelectedItems during the loop.
        Dim I As New List(Of Object)
        For Each T As Object In lstSelected.SelectedItems
            I.Add(T)
        Next
        For Each T As Object In I
            SelectedCollection.Remove(T)
        Next
        UpdateBaseDatasource()
    End Sub


    Private Sub UpdateButtons()
        btnAddAll.Enabled = lstBase.Items.Count > 0
        btnAddOne.Enabled = lstBase.SelectedItems.Count > 0
        btnRemoveAll.Enabled = lstSelected.Items.Count > 0
        btnRemoveOne.Enabled = lstSelected.SelectedItems.Count > 0
    End Sub

    Public Property BaseCollection() As System.Collections.IList
        Get
            Return _baseCollection
        End Get
        Set(ByVal value As System.Collections.IList)
            Me._baseCollection = value
            Me.UpdateBaseDatasource()
            UpdateButtons()
        End Set
    End Property

    Public Property DisplayMember() As String
        Get
            Return Me.lstBase.DisplayMember
        End Get
        Set(ByVal value As String)
            ' Both lists use the same display member, so items look alike on each side.
            Me.lstBase.DisplayMember = value
            Me.lstSelected.DisplayMember = value
        End Set
    End Property

    Public Property SelectedCollection() As System.Collections.IList
        Get
            Return _selectedCollection
        End Get
        Set(ByVal value As System.Collections.IList)
            ' Binds the right list before rebuilding the left one, so items already chosen drop
            ' out of the candidates.
            Me._selectedCollection = value
            Me.lstSelected.DataSource = Me.SelectedCollection
            UpdateBaseDatasource()
            UpdateButtons()
        End Set
    End Property

End Class
