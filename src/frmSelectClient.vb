Imports Belnorex.Data

''' <summary>The client search dialog: a BelnorexClientSelect; choosing a client closes it with OK.</summary>
Public Class frmSelectClient
    Inherits DevExpress.XtraEditors.XtraForm

    Private WithEvents clientSelect As BelnorexClientSelect

    Public Sub New(session As IBelnorexSession)
        Dim s = TryCast(session, BelnorexSession)
        clientSelect = If(s IsNot Nothing, New BelnorexClientSelect(s), New BelnorexClientSelect())
        clientSelect.Dock = DockStyle.Fill
        Text = "Select Client"
        Size = New Size(520, 440)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(clientSelect)
    End Sub

    Public Property HideSites As Boolean
        Get
            Return clientSelect.HideSites
        End Get
        Set(value As Boolean)
            clientSelect.HideSites = value
        End Set
    End Property

    Public ReadOnly Property SelectedClientID As Integer
        Get
            Return clientSelect.SelectedClientID
        End Get
    End Property

    Public ReadOnly Property SelectedClientTradingName As String
        Get
            Return clientSelect.SelectedClientTradingName
        End Get
    End Property

    ''' <summary>Puts the text to search for in the trading name box.</summary>
    Public Sub Prepare(searchText As String)
        clientSelect.Prepare(searchText)
    End Sub

    Private Sub clientSelect_ClientSelected(sender As Object, clientId As Integer) Handles clientSelect.ClientSelected
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>Lets the user pick a client; gives its id and trading name, or -1 when none was chosen.</summary>
    Public Shared Function Search(hideSites As Boolean) As Tuple(Of Integer, String)
        Using session = DataModule.CreateSession("SelectClient"), f As New frmSelectClient(session) With {.HideSites = hideSites}
            If f.ShowDialog() = DialogResult.OK Then Return Tuple.Create(f.SelectedClientID, f.SelectedClientTradingName)
            Return Tuple.Create(-1, CStr(Nothing))
        End Using
    End Function
End Class
