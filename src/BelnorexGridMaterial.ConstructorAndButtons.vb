' Hosts a grid of materials for an association collection, with toolbar and in-grid buttons to
' edit, accept or cancel rows and to create new materials. When the collection changes, the
' control checks the collection's type and passes its Session to the part editors. A new material
' is edited in a nested session and, on save, its parent-session copy is added to
' MaterialCollection. The btnAdd toggle, btnSave and btnCancel together drive the create,
' save-and-new and cancel flow through CreateNewMaterial and CancelNewMaterial.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Data.Services
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.Utils
Imports System.ComponentModel
Imports System.Diagnostics
Imports Belnorex.xUi

Partial Public Class BelnorexGridMaterial
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    Public Sub New()
        ' SelectingPart is cleared before InitializeComponent, so the flag is already false while
        ' the designer code runs.
        SelectingPart = False

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Only collections implementing IBelnorexAssociationCollection are accepted; any other type
    ''' throws. A Nothing collection skips both the check and the session assignment.
    ''' </summary>
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        If Collection IsNot Nothing Then
            If TryCast(Collection, IBelnorexAssociationCollection) IsNot Nothing Then
                UpdateSecuredUI()
            Else
                Throw New InvalidOperationException(String.Format("BelnorexGridMaterial cannot load this object as the Collection is not of type AssociationCollection, {0}", Collection.GetType().Name))
            End If
            ' Reached only for an association collection, so both part editors look up parts in
            ' the same session as the control.
            btnePart.Properties.Session = Session
            RepositoryItemPartEdit1.Session = Session
        End If
    End Sub

#Region "METHODS"
    Private Sub btnAddOrderTransaction_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAddOrderTransaction.ItemClick

    End Sub

    Private Sub btnAddOrderStock_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAddOrderStock.ItemClick
        ' Starts the same new-material flow that pressing btnAdd down starts.
        CreateNewMaterial()
    End Sub

#End Region

    Private Sub btneCancel_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rbtneCancel.ButtonClick
        Dim ctrl As Control = TryCast(sender, Control)
        ' Acts only when the button's editor sits directly inside a GridControl, whose focused
        ' view holds the row being edited.
        If (ctrl IsNot Nothing And TypeOf ctrl.Parent Is GridControl) Then
            Dim view As ColumnView = TryCast(CType(ctrl.Parent, GridControl).FocusedView, ColumnView)

            If view IsNot Nothing Then
                ' The open editor is closed before the row update is cancelled, then a modified
                ' Material is reloaded so its stored values replace the edits in memory.
                view.CloseEditor()
                view.CancelUpdateCurrentRow()
                Dim Q = TryCast(view.GetFocusedRow(), Objects.Material)
                If Q IsNot Nothing Then
                    If Q.IsModified Then
                        Q.Reload()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btneAccept_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rbtneAccept.ButtonClick
        Dim ctrl As Control = TryCast(sender, Control)
        If (ctrl IsNot Nothing And TypeOf ctrl.Parent Is GridControl) Then
            Dim view As ColumnView = TryCast(CType(ctrl.Parent, GridControl).FocusedView, ColumnView)

            If view IsNot Nothing Then
                view.CloseEditor()
                ' The interpolated string is built before WriteLineIf is called, so
                ' UpdateCurrentRow runs whether or not tracing is on.
                Trace.WriteLineIf(BelnorexModule.TraceSwitch.TraceInfo, $"GridMaterial UpdateCurrentRow {view.UpdateCurrentRow()}")
                Dim Q = TryCast(view.GetFocusedRow(), Objects.Material)
                If Q IsNot Nothing Then
                    ' Only a modified Material is saved, so accepting an unchanged row makes no
                    ' save call.
                    If Q.IsModified Then
                        Q.Save()
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub btnAutoBelnorex_DownChanged(sender As Object, e As ItemClickEventArgs) Handles btnAutoBelnorex.DownChanged
        AutoBelnorexGroup = btnAutoBelnorex.Down
    End Sub

    Private Sub btnShowOrdering_DownChanged(sender As Object, e As ItemClickEventArgs) Handles btnShowOrdering.DownChanged
        bandOrdering.Visible = btnShowOrdering.Down
    End Sub

    Private Sub BarButtonItem2_DownChanged(sender As Object, e As ItemClickEventArgs) Handles btnAdd.DownChanged
        ' btnAdd works as a toggle: pressing it starts a new material, and releasing it cancels
        ' the pending one if there is one.
        If btnAdd.Down Then
            CreateNewMaterial()
        Else
            If NewMaterial IsNot Nothing Then
                CancelNewMaterial()
            End If
        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' A material with validation errors is not committed, and the nested session keeps its
        ' edits.
        If NewMaterial.HasErrors Then
            XtraMessageBox.Show("Part has error, please resolve errors before saving")
            Exit Sub
        End If
        ' The nested session must be committed before GetParentObject, so the parent-session copy
        ' carries the new values. That copy, not NewMaterial, is added to MaterialCollection. A
        ' session that is not an BelnorexNestedSession fails the CType cast.
        NewMaterial.Session.CommitChanges()
        Dim Part = (CType(NewMaterial.Session, BelnorexNestedSession)).GetParentObject(Of Objects.Material)(NewMaterial)

        MaterialCollection.Add(Part)
        Part.Save()
        ' When save-and-new is unchecked, releasing btnAdd raises DownChanged, which calls
        ' CancelNewMaterial if NewMaterial is still set.
        If Not CBool(chkSaveAndNew.EditValue) Then
            btnAdd.Down = False
            Exit Sub
        End If
        ' With save-and-new checked, btnAdd stays down and a new blank material replaces the saved
        ' one.
        CreateNewMaterial()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CancelNewMaterial()
    End Sub

End Class
