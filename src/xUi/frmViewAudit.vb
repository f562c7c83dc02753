Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Namespace xUi
    ''' <summary>The audit history of one record: the audit rows of its type that name the record's id.</summary>
    Public Class frmViewAudit
        Inherits DevExpress.XtraEditors.XtraForm

        Private ReadOnly grid As New GridControl With {.Dock = DockStyle.Fill}
        Private ReadOnly view As New GridView

        Public Sub New(item As BaseObject)
            Text = "Audit History"
            Size = New Size(700, 450)
            StartPosition = FormStartPosition.CenterParent
            grid.MainView = view
            view.GridControl = grid
            view.OptionsBehavior.Editable = False
            Controls.Add(grid)
            ' With no item, the form opens with an empty grid and the plain title.
            If item Is Nothing Then Return
            Text = $"{item.GetType.Name.SplitPascalCaseString} {item.GetID} Audit History"
            Dim table = BaseObject.GetAuditTrail(item.Session, item.GetType)
            Dim id = Convert.ToString(item.GetID)
            ' A row is kept when any of its cells contains the id as a whole word. For example, id
            ' 12 matches "12" or "set 12," but not "123" or "512". The id is escaped so that its
            ' characters count literally.
            Dim rows = table.Rows.Cast(Of DataRow).Where(Function(r) r.ItemArray.Any(Function(v) System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(v), $"\b{System.Text.RegularExpressions.Regex.Escape(id)}\b"))).ToList
            ' Clone copies only the columns, so the grid gets the same layout but holds only the
            ' rows imported below.
            Dim shown = table.Clone
            rows.ForEach(Sub(r) shown.ImportRow(r))
            grid.DataSource = shown
        End Sub
    End Class
End Namespace
