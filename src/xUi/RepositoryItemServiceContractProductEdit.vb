' Provides a DevExpress button-editor repository item registered under ServiceContractProductEdit
' and paired with the ServiceContractProductEdit control, with an ellipsis button showing the
' agreement-search image. It keeps the same ID counter, forced Buffered change firing and session
' lookup as the other xUi button editors. Session returns an explicitly set session or, failing
' that, the session of the BaseForm hosting the owner editor.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Drawing
Imports System.ComponentModel
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.Xpo
Imports Belnorex.Data.Filtering
Imports Belnorex.Data.IDGenerator
Namespace xUi
	<UserRepositoryItem("RegisterCustomEdit")> _
	Public Class RepositoryItemServiceContractProductEdit
		Inherits DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
		Public Const CustomEditName As String = "ServiceContractProductEdit"
		Public ID, ParentID As String
		Shared Sub New()
			RegisterCustomEdit()
		End Sub
		''' <summary>
		''' Runs from the shared constructor; an image that fails to load leaves Img as Nothing, and
		''' registration still proceeds.
		''' </summary>
		Public Shared Sub RegisterCustomEdit()
			Dim Img As System.Drawing.Image = Nothing
			Try
				Img = Global.Belnorex.Resources.Images.AgreementSearch16
			Catch
			End Try
			EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(ServiceContractProductEdit), GetType(RepositoryItemServiceContractProductEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter, True, Img))
		End Sub

		''' <summary>
		''' Adds the ellipsis button whose index ActionButtonIndex, default 0, is meant to identify.
		''' </summary>
		Public Overrides Sub CreateDefaultButton()
			Dim Btn As EditorButton = New EditorButton
			Btn.IsDefaultButton = True
			Btn.Kind = ButtonPredefines.Ellipsis
			Btn.Image = Global.Belnorex.Resources.Images.AgreementSearch16
			Btn.Caption = "Search"
			Btn.Visible = True
			Btn.ToolTip = "Click to search/list service contract types"
			Buttons.Add(Btn)
		End Sub
		''' <summary>
		''' Shared counter advanced atomically, so each instance created gets the next ID, starting
		''' at "1".
		''' </summary>
		Private Shared idCtr As Integer = 0
		Private Shared Function getID() As String
			Dim value As Integer = Threading.Interlocked.Increment(idCtr)
			Return Math.Max(value, idCtr - 1).ToString()
		End Function

		Private Sub RepositoryItemServiceContractProductEdit_EditValueChanged(sender As Object, e As System.EventArgs) Handles Me.EditValueChanged

		End Sub

		Private Sub RepositoryItemServiceContractProductEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles Me.EditValueChanging

		End Sub

		Private Sub RepositoryItemServiceContractProductEdit_KeyDown(sender As Object, e As Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		End Sub
		Public Property ActionButtonIndex As Integer = 0
		Public Overrides ReadOnly Property EditorTypeName() As String
			Get
				Return CustomEditName
			End Get
		End Property
		''' <summary>
		''' Ignores the assigned value, always storing and reporting Buffered.
		''' </summary>
		Public Overrides Property EditValueChangedFiringMode() As EditValueChangedFiringMode
			Get
				Return DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
			End Get
			Set(ByVal value As EditValueChangedFiringMode)
				MyBase.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
			End Set
		End Property

		''' <summary>
		''' Returns Nothing when the owner is not a ServiceContractProductEdit, which also makes
		''' Session fall back to fSession.
		''' </summary>
		Public Shadows ReadOnly Property OwnerEdit() As ServiceContractProductEdit
			Get
				Return If(MyBase.OwnerEdit IsNot Nothing, TryCast(MyBase.OwnerEdit, ServiceContractProductEdit), Nothing)
			End Get
		End Property
		Private fSession As Session
		Public Property Session() As Session
			Get
				' An explicitly set fSession wins; the BaseForm's session is used only when none
				' was set.
				Return If(fSession Is Nothing AndAlso OwnerEdit IsNot Nothing AndAlso TypeOf OwnerEdit.TopLevelControl Is BaseForm, DirectCast(OwnerEdit.TopLevelControl, BaseForm).Session, fSession)
			End Get
			Set(value As Session)
				fSession = value
			End Set
		End Property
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
