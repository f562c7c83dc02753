' Defines a popup container editor that opens its popup from the keyboard. Letters and digits also
' start an incremental search in its tree-list repository item.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Popup
Imports System.ComponentModel
Namespace xUi

	Public Class TreeListPopupEdit
		Inherits DevExpress.XtraEditors.PopupContainerEdit
		Shared Sub New()
			' Registers the CustomPopupEdit item 
			RepositoryItemTreeListPopupEdit.RegisterCustomEdit()
		End Sub


		Public Sub New()
			MyBase.New()
		End Sub

		Private Sub TreeListPopupEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
			Dim KeyChar As Char = ChrW(e.KeyCode)
			' ChrW of the key code gives the key's character, for example "A" for Keys.A and "5"
			' for Keys.D5. That character seeds the incremental search after the popup opens.
			If (e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.Z) OrElse (e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9) Then
				MyBase.ShowPopup()
				Me.Properties.StartIncrementalSearch(KeyChar.ToString())
				e.Handled = True
				Return
			End If
			' Keys.Enter and Keys.Return share one value; these keys open the popup without
			' searching.
			If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Or e.KeyCode = Keys.Space Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Right Then
				MyBase.ShowPopup()
				e.Handled = True
			End If
		End Sub

		Public Overrides ReadOnly Property EditorTypeName() As String
			Get
				Return "TreeListPopupEdit"
			End Get
		End Property

		<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
		Public Shadows ReadOnly Property Properties() As RepositoryItemTreeListPopupEdit
			Get
				Return TryCast(MyBase.Properties, RepositoryItemTreeListPopupEdit)
			End Get
		End Property
	End Class
End Namespace
