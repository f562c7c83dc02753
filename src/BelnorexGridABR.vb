' Searches a BelnorexABR client by company name, ABN or ACN and shows the results in a grid whose
' master rows each open one detail card, built on demand from that row's extended info. Each
' search replaces the grid's data source. The card's unbound columns get their display text from
' the ResponseBusinessEntity behind them. The Select button copies the focused card's values into
' four public properties and then raises ValuesChanged so a host can read them. One abr instance
' serves both the searches and the detail loading.
Imports Belnorex.ABR
Imports Belnorex.ABR.BelnorexABR
Imports Belnorex.Extensions
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
''' <summary>
''' Search panel whose master rows belnorex into a single card detail. The card is fed from the
''' selected row's extended info.
''' </summary>
Public Class BelnorexGridABR
    Inherits Xui.BaseControl

    ''' <summary>
    ''' Shared by the three search methods and by detail loading in MasterRowGetChildList.
    ''' </summary>
    Dim abr As New BelnorexABR

    Public Sub New()
        InitializeComponent()
        AddHandler GridView1.CustomUnboundColumnData, AddressOf grdvABR_CustomUnboundColumnData
    End Sub

    Public Sub SearchCompany(ByVal CompanyName As String)
        ' Runs synchronously and replaces whatever results the grid showed before.
        grdABR.DataSource = abr.SearchCompany(CompanyName)
    End Sub

    Private Sub GridView1_MasterRowEmpty(ByVal sender As Object, ByVal e As MasterRowEmptyEventArgs) Handles GridView1.MasterRowEmpty
        ' Every master row reports detail, so each can be expanded before anything has been
        ' fetched.
        e.IsEmpty = False
    End Sub
    Private Sub GridView1_MasterRowGetChildList(sender As Object, e As MasterRowGetChildListEventArgs) Handles GridView1.MasterRowGetChildList
        ' GetExtendedInfo is called with the shared client before ExtendedInfo is read on the next
        ' line, and this runs each time the grid asks for the child list.
        DirectCast(GridView1.GetRow(e.RowHandle), ABRSearchResult).GetExtendedInfo(abr)
        e.ChildList = DirectCast(GridView1.GetRow(e.RowHandle), ABRSearchResult).ExtendedInfo
    End Sub
    Private Sub GridView1_MasterRowGetRelationCount(sender As Object, e As MasterRowGetRelationCountEventArgs) Handles GridView1.MasterRowGetRelationCount
        ' Exactly one relation per master row.
        e.RelationCount = 1
    End Sub
    Private Sub GridView1_MasterRowGetRelationName(sender As Object, e As MasterRowGetRelationNameEventArgs) Handles GridView1.MasterRowGetRelationName
        ' Names relation index 0, the only index possible since the count is 1.
        If e.RelationIndex = 0 Then e.RelationName = "ExtendedInfo"
    End Sub
    Private Sub LayoutView1_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles LayoutView1.CustomUnboundColumnData
        ' Only reads are handled; values written back to unbound columns are ignored.
        If e.IsGetData Then
            Dim entity As ABRSearch.ResponseBusinessEntity = TryCast(e.Row, ABRSearch.ResponseBusinessEntity)
            If e.Column.Name Is colExtABN.Name Then
                ' Only the first ABN entry is shown.
                e.Value = entity.ABN(0).identifierValue
            ElseIf e.Column.Name Is colExtACN.Name Then
                e.Value = entity.ASICNumber
            ElseIf e.Column.Name Is colExtASICType.Name Then
                e.Value = entity.entityType.entityDescription
            ElseIf e.Column.Name Is colExtGSTRegistered.Name Then
                ' CDate(Nothing) is DateTime.MinValue, the unset date, and only the first GST
                ' entry is checked: an unset end gives "Registered - effective from 01-Jul-00"; a
                ' set end with a set start gives the "was effective" range; no list, or an unset
                ' start, gives "Unregistered".
                If entity.goodsAndServicesTax IsNot Nothing AndAlso entity.goodsAndServicesTax(0).effectiveTo = CDate(Nothing) Then
                    e.Value = "Registered - effective from " & entity.goodsAndServicesTax(0).effectiveFrom.ToString("dd-MMM-yy")
                ElseIf entity.goodsAndServicesTax IsNot Nothing AndAlso entity.goodsAndServicesTax(0).effectiveFrom <> CDate(Nothing) Then
                    e.Value = "Unregistered - was effective from " & entity.goodsAndServicesTax(0).effectiveFrom.ToString("dd-MMM-yy") & " to " & entity.goodsAndServicesTax(0).effectiveTo.ToString("dd-MMM-yy")
                Else
                    e.Value = "Unregistered"
                End If
            ElseIf e.Column.Name Is colExtLegalName.Name Then
                If TypeOf entity.Items(0) Is ABRSearch.OrganisationName Then
                    e.Value = CType(entity.Items(0), ABRSearch.Organisation).organisationName
                ElseIf TypeOf entity.Items(0) Is ABRSearch.IndividualName Then
                    With CType(entity.Items(0), ABRSearch.IndividualName)
                        ' For example, family "smith", given "Jo" and other "Ann" give "SMITH, Jo
                        ' Ann". The ", " is always added, so an empty family name gives ", Jo".
                        e.Value = If(String.IsNullOrEmpty(.familyName), "", .familyName.ToUpper) & ", " &
                            If(String.IsNullOrEmpty(.givenName), "", .givenName) &
                            If(String.IsNullOrEmpty(.otherGivenName), "", " " & .otherGivenName)
                    End With
                End If
            ElseIf e.Column.Name Is colExtTradingName.Name And entity.mainTradingName IsNot Nothing Then
                ' Filled only when mainTradingName exists, from its first entry.
                e.Value = CType(entity.mainTradingName(0), ABRSearch.Organisation).organisationName
            End If
        End If
    End Sub

    Private Sub rbtneMoreInfo_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbtneMoreInfo.ButtonClick
        ' Acts on the master row focused in GridView1.
        GridView1.BelnorexMasterRow(GridView1.FocusedRowHandle)
    End Sub
    ''' <summary>
    ''' These four properties are assigned only by the Select button handler.
    ''' </summary>
    Public Property ABN As String
    Public Property ACN As String
    Public Property TradingName As String
    Public Property LegalName As String
    Private Sub rbtneSelect_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbtneSelect.ButtonClick
        ' Reads the focused card from grdABR.FocusedView, so the layout detail view must hold
        ' focus when Select is clicked.
        Dim entity As ABRSearch.ResponseBusinessEntity = CType(CType(grdABR.FocusedView, LayoutView).GetFocusedRow, ABRSearch.ResponseBusinessEntity)
        ABN = entity.ABN(0).identifierValue
        ACN = entity.ASICNumber
        ' With no trading name, TradingName keeps its previous value rather than being cleared.
        TradingName = If(entity.mainTradingName IsNot Nothing AndAlso Not String.IsNullOrEmpty(CType(entity.mainTradingName(0), ABRSearch.Organisation).organisationName), CType(entity.mainTradingName(0), ABRSearch.Organisation).organisationName.ToCamelCase, TradingName)

        ' If Items(0) is neither name type, LegalName keeps its previous value.
        If TypeOf entity.Items(0) Is ABRSearch.OrganisationName Then
            LegalName = CType(entity.Items(0), ABRSearch.Organisation).organisationName.ToCamelCase
        ElseIf TypeOf entity.Items(0) Is ABRSearch.IndividualName Then
            With CType(entity.Items(0), ABRSearch.IndividualName)
                ' The family name is upper-cased, and the given names pass through ToCamelCase.
                LegalName = If(String.IsNullOrEmpty(.familyName), "", .familyName.ToUpper) & ", " &
                    If(String.IsNullOrEmpty(.givenName), "", .givenName).ToCamelCase &
                    If(String.IsNullOrEmpty(.otherGivenName), "", " " & .otherGivenName).ToCamelCase
            End With
        End If
        ' Raised only after all four properties are assigned, so handlers read a complete set.
        RaiseEvent ValuesChanged()
    End Sub
    Public Event ValuesChanged()
    Public Async Function SearchABN(ByVal ABN As String) As Task
        ' The data source is assigned only once the awaited search has returned.
        grdABR.DataSource = Await abr.SearchABNAsync(ABN)
    End Function
    Public Async Function SearchACN(ByVal ACN As String) As Task
        grdABR.DataSource = Await abr.SearchACNAsync(ACN)
    End Function
End Class
