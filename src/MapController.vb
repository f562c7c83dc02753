Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>
''' Stands in for the map: a plain window that lists what it was handed (records, addresses, routes).
''' </summary>
Public Class MapController
    Implements IMappingController

    ''' <summary>
    ''' Add creates the window on first use and again after the user closes (disposes) it. fList is
    ''' the list inside the current window.
    ''' </summary>
    Private fWindow As Form
    Private fList As ListBox

    ''' <summary>Everything the map was handed, one line each.</summary>
    Public ReadOnly Property Shown As New List(Of String)

    ''' <summary>
    ''' Every line is kept in Shown. A new window is filled from the whole of Shown, so reopening
    ''' shows the history; an open window just gets the new line and is brought forward.
    ''' </summary>
    Private Sub Add(line As String)
        Shown.Add(line)
        If fWindow Is Nothing OrElse fWindow.IsDisposed Then
            fList = New ListBox With {.Dock = DockStyle.Fill}
            fWindow = New Form With {.Text = "Map", .Size = New Size(500, 300)}
            fWindow.Controls.Add(fList)
            fList.Items.AddRange(Shown.ToArray)
            ' The window opens as a popup through the registered form handler. With no handler
            ' registered, the call is skipped.
            DefaultFormHandler.Handler?.OpenForm(fWindow, FormHandlerBase.OpenFormType.Popup)
        Else
            fList.Items.Add(line)
            fWindow.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Gives the record's type name, ID and ToString. A null record leaves the first two parts
    ''' empty.
    ''' </summary>
    Private Shared Function Describe(Record As BaseObject) As String
        Return $"{Record?.GetType.Name} {Record?.GetID}: {Record}"
    End Function

    Public Sub AddObject(Record As BaseObject, CenterAndZoom As Boolean) Implements IMappingController.AddObject
        Add($"Show {Describe(Record)}")
    End Sub

    ''' <summary>
    ''' Only Entity and Dealer records, or types derived from them, count as supported.
    ''' </summary>
    Public Function IsSupportedObject(Record As BaseObject) As Boolean Implements IMappingController.IsSupportedObject
        Return TypeOf Record Is Entity OrElse TypeOf Record Is Dealer
    End Function

    Public Sub ShowGeneral(Address As String, Title As String) Implements IMappingController.ShowGeneral
        Add($"Show {Title}: {Address}")
    End Sub

    ''' <summary>
    ''' The four ShowRoute overloads differ only in whether each end is a record or an address with
    ''' a title.
    ''' </summary>
    Public Sub ShowRoute(RecordFrom As BaseObject, RecordTo As BaseObject) Implements IMappingController.ShowRoute
        Add($"Route from {Describe(RecordFrom)} to {Describe(RecordTo)}")
    End Sub

    Public Sub ShowRoute(RecordFrom As BaseObject, AddressTo As String, TitleTo As String) Implements IMappingController.ShowRoute
        Add($"Route from {Describe(RecordFrom)} to {TitleTo}: {AddressTo}")
    End Sub

    Public Sub ShowRoute(AddressFrom As String, TitleFrom As String, RecordTo As BaseObject) Implements IMappingController.ShowRoute
        Add($"Route from {TitleFrom}: {AddressFrom} to {Describe(RecordTo)}")
    End Sub

    Public Sub ShowRoute(AddressFrom As String, TitleFrom As String, AddressTo As String, AddressTitle As String) Implements IMappingController.ShowRoute
        Add($"Route from {TitleFrom}: {AddressFrom} to {AddressTitle}: {AddressTo}")
    End Sub
End Class
