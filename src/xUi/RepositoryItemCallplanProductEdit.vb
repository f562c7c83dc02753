' Provides a DevExpress button-editor repository item whose edit value is a CallPlanProduct,
' registered under CallplanEdit and paired with the CallplanProductEdit control. Typed text
' reaches PerformFindCallplanProduct in two ways: through ParseEditValue, or through the ellipsis
' button via FindCallplanProduct. That function takes a single title-prefix match directly and
' otherwise opens frmSelectCallplan. CustomDisplayText then shows the product's Title. Every
' lookup uses the Session property, which falls back to the session of the BaseForm hosting the
' owner editor.
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.Utils
Imports System.ComponentModel
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Filtering
Imports DevExpress.XtraEditors.Controls

Namespace xUi
	<UserRepositoryItem("RegisterCustomEdit")> _
	Public Class RepositoryItemCallplanProductEdit
		Inherits DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
		Public Const CustomEditName As String = "CallplanEdit"
		Public ID, ParentID As String
		Shared Sub New()
			RegisterCustomEdit()
		End Sub

		''' <summary>
		''' Shared, so it can run without an editor instance, and it returns Nothing when there is
		''' no session. A non-empty phrase is first counted against Title LIKE phrase%. For example,
		''' "AB" with titles "ABC" and "ABD" counts 2, so no direct match is taken and the dialog
		''' opens with "AB". An empty phrase goes straight to the dialog.
		''' </summary>
		Public Shared Function PerformFindCallplanProduct(Session As IBelnorexSession, CurrentCallplanProduct As CallPlanProduct, Optional SearchPhrase As String = "") As CallPlanProduct
			If Session Is Nothing Then Return Nothing

			Dim NumFound As Object = Nothing
			Dim FoundCallplanProduct As CallPlanProduct = Nothing
			If SearchPhrase <> String.Empty Then
				NumFound = Session.Evaluate(Of CallPlanProduct)(CriteriaOperator.Parse("COUNT()"), CType(New BinaryOperator(CallPlanProduct.Fields.Title, New OperandValue(String.Format("{0}%", SearchPhrase)), BinaryOperatorType.Like), CriteriaOperator), False, False)
				' Only a count of exactly one is fetched directly, so the object FindObject
				' returns is the unique match for the same criteria.
				If NumFound IsNot Nothing AndAlso IsNumeric(NumFound) And NumFound = 1 Then
					FoundCallplanProduct = Session.FindObject(Of CallPlanProduct)(CType(New BinaryOperator(CallPlanProduct.Fields.Title, New OperandValue(String.Format("{0}%", SearchPhrase)), BinaryOperatorType.Like), CriteriaOperator))
				End If
			End If
			If FoundCallplanProduct Is Nothing Then
				' Reached when there was no phrase or no unique match, or when FindObject returned
				' Nothing. If Search returns False, the CurrentCallplanProduct argument is
				' returned, so the caller's value stays as it was.
				If Not frmSelectCallplan.Search(Session, FoundCallplanProduct, 2, SearchPhrase) Then FoundCallplanProduct = CurrentCallplanProduct
			End If
			Return FoundCallplanProduct
		End Function
		''' <summary>
		''' Runs from the shared constructor. The image lookup sits in an empty Try, so a failing
		''' resource leaves img as Nothing and the editor is still registered without an icon.
		''' </summary>
		Public Shared Sub RegisterCustomEdit()
			Dim img As System.Drawing.Image = Nothing
			Try
				img = Global.Belnorex.Resources.Images.AgreementSearch16
			Catch
			End Try
			EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(CallplanProductEdit), GetType(RepositoryItemCallplanProductEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter, True, img))
		End Sub

		''' <summary>
		''' Supplies the ellipsis button; ButtonClick compares the pressed button's index with
		''' ActionButtonIndex, which defaults to 0.
		''' </summary>
		Public Overrides Sub CreateDefaultButton()
			Dim Btn As EditorButton = New EditorButton
			Btn.IsDefaultButton = True
			Btn.Kind = ButtonPredefines.Ellipsis
			Btn.Image = Global.Belnorex.Resources.Images.AgreementSearch16
			Btn.Caption = "Search"
			Btn.Visible = True
			Btn.ToolTip = "Click to search/list callplans"
			Buttons.Add(Btn)
		End Sub
		''' <summary>
		''' edit is the control whose button was pressed, or OwnerEdit when none is given; with
		''' neither, nothing happens. Unparsed String text is resolved with no current product, so a
		''' False dialog result sets the value to Nothing. An existing product is passed as current,
		''' so in that same case it is kept.
		''' </summary>
		Public Sub FindCallplanProduct(Optional edit As DevExpress.XtraEditors.BaseEdit = Nothing)
			If edit Is Nothing Then edit = OwnerEdit
			If edit Is Nothing Then Return

			If edit.EditValue IsNot Nothing AndAlso TypeOf edit.EditValue Is String Then
				edit.EditValue = PerformFindCallplanProduct(Session, Nothing, edit.EditValue)
				' Inside a grid, the value is posted from the in-place editor to the grid's main
				' view so the row receives it.
				If TypeOf edit.Parent Is DevExpress.XtraGrid.GridControl Then DirectCast(edit.Parent, DevExpress.XtraGrid.GridControl).MainView.PostEditor()
			Else
				Dim SelectedCallplanProduct As CallPlanProduct = PerformFindCallplanProduct(Session, If(TypeOf edit.EditValue Is CallPlanProduct, DirectCast(edit.EditValue, CallPlanProduct), Nothing))
				' Assigns only when the result is a different object, so keeping the same product
				' neither reassigns nor posts.
				If Not SelectedCallplanProduct Is edit.EditValue Then
					edit.EditValue = SelectedCallplanProduct
					If TypeOf edit.Parent Is DevExpress.XtraGrid.GridControl Then DirectCast(edit.Parent, DevExpress.XtraGrid.GridControl).MainView.PostEditor()
				End If
			End If
			edit.Refresh()
		End Sub

		''' <summary>
		''' Shared across all instances and advanced with Interlocked.Increment, so IDs come from
		''' one sequence starting at "1".
		''' </summary>
		Private Shared idCtr As Integer = 0
		Private Shared Function getID() As String
			Dim value As Integer = Threading.Interlocked.Increment(idCtr)
			Return Math.Max(value, idCtr - 1).ToString()
		End Function

		Private Sub RepositoryItemCallplanProductEdit_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles Me.ButtonClick
			' sender is the editor control, passed on so the search acts on that control even when
			' OwnerEdit is not set.
			If e.Button.Index = ActionButtonIndex Then FindCallplanProduct(sender)
		End Sub

		''' <summary>
		''' Any value other than a CallPlanProduct, including Nothing or unparsed text, is displayed
		''' as empty.
		''' </summary>
		Private Sub RepositoryItemCallplanProductEdit_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles Me.CustomDisplayText
			e.DisplayText = String.Empty
			If e.Value IsNot Nothing AndAlso TypeOf e.Value Is CallPlanProduct Then
				e.DisplayText = DirectCast(e.Value, CallPlanProduct).Title
			End If
		End Sub

		Private Sub RepositoryItemCallplanProductEdit_EditValueChanged(sender As Object, e As System.EventArgs) Handles Me.EditValueChanged

		End Sub

		Private Sub RepositoryItemCallplanProductEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles Me.EditValueChanging

		End Sub

		Private Sub RepositoryItemCallplanProductEdit_KeyDown(sender As Object, e As Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		End Sub

		''' <summary>
		''' Converts typed text into a product through the same lookup with no current product, and
		''' maps DBNull to Nothing. Other values are left to default parsing because Handled stays
		''' False.
		''' </summary>
		Private Sub RepositoryItemCallplanProductEdit_ParseEditValue(sender As Object, e As ConvertEditValueEventArgs) Handles Me.ParseEditValue
			If TypeOf e.Value Is String Then
				e.Value = PerformFindCallplanProduct(Session, Nothing, e.Value)
				e.Handled = True
			ElseIf e.Value Is DBNull.Value Then
				e.Value = Nothing
				e.Handled = True
			End If
		End Sub
		Public Property ActionButtonIndex As Integer = 0
		Public Overrides ReadOnly Property EditorTypeName() As String
			Get
				Return CustomEditName
			End Get
		End Property
		''' <summary>
		''' The getter always reports Buffered and the setter ignores its argument and stores
		''' Buffered, so the mode cannot be changed.
		''' </summary>
		Public Overrides Property EditValueChangedFiringMode() As EditValueChangedFiringMode
			Get
				Return DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
			End Get
			Set(ByVal value As EditValueChangedFiringMode)
				MyBase.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
			End Set
		End Property

		Public Shadows ReadOnly Property OwnerEdit() As CallplanProductEdit
			Get
				Return If(MyBase.OwnerEdit IsNot Nothing, TryCast(MyBase.OwnerEdit, CallplanProductEdit), Nothing)
			End Get
		End Property
		Private fSession As Session
		''' <summary>
		''' An explicitly set session wins; otherwise the session of the BaseForm at the top of the
		''' owner editor is used. With neither, the lookups return Nothing without searching.
		''' </summary>
		Public Property Session() As Session
			Get
				Return If(fSession Is Nothing AndAlso OwnerEdit IsNot Nothing AndAlso TypeOf OwnerEdit.TopLevelControl Is BaseForm, DirectCast(OwnerEdit.TopLevelControl, BaseForm).Session, fSession)
			End Get
			Set(value As Session)
				fSession = value
			End Set
		End Property

		''' <summary>
		''' ID comes from the shared counter, and assigning the firing mode here goes through the
		''' overridden property, which forces Buffered.
		''' </summary>
		Public Sub New()
			MyBase.New()
			ID = getID()
			ParentID = String.Empty
			EditValueChangedFiringMode = EditValueChangedFiringMode.Buffered
			EditValueChangedDelay = 300000
			ValidateOnEnterKey = False
		End Sub

	End Class
End Namespace
