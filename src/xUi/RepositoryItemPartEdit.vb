' Provides a DevExpress button-editor repository item whose edit value is a Part, registered under
' PartEdit and paired with the PartEdit control. Typed text goes through ParseEditValue, and the
' ellipsis button through FindPart, into PerformFindPart. That function tries a unique code-prefix
' match, then an exact barcode match, and finally the frmSelectPart dialog. Parts found directly
' pass through frmSelectPart.ProcessSuperceded and ProcessImportantInfo before being returned. The
' part's Code is shown as display text, and lookups use an explicitly set session or that of the
' owner editor's BaseForm.
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.Utils
Imports System.ComponentModel
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.Xpo
Imports Belnorex.Data.IDGenerator
Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Filtering
Imports DevExpress.XtraEditors.Controls

Namespace xUi
    <DevExpress.XtraEditors.Registrator.UserRepositoryItem("RegisterCustomEdit")> _
	Public Class RepositoryItemPartEdit
		Inherits DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
		Public Const CustomEditName As String = "PartEdit"

		Public ID, ParentID As String
		Shared Sub New()
			RegisterCustomEdit()
		End Sub

		Public Shared Sub RegisterCustomEdit()
			Dim img As System.Drawing.Image = Nothing
			Try
				img = Global.Belnorex.Resources.Images.Search16
			Catch
			End Try
            ' Called from the shared constructor; a failed image lookup only leaves the icon as
            ' Nothing, and registration still happens.
            EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(PartEdit), GetType(RepositoryItemPartEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter, True, img))
		End Sub

		''' <summary>
		''' The ellipsis button added here is matched in ButtonClick against ActionButtonIndex,
		''' default 0.
		''' </summary>
		Public Overrides Sub CreateDefaultButton()
			Dim Btn As EditorButton = New EditorButton
			Btn.IsDefaultButton = True
			Btn.Kind = ButtonPredefines.Ellipsis
			Btn.Image = Global.Belnorex.Resources.Images.Search16
			Btn.Caption = "Search"
			Btn.Visible = True
			Btn.ToolTip = "Click to search/list parts"
			Buttons.Add(Btn)
		End Sub

		''' <summary>
		''' Works only on OwnerEdit. Unparsed text is resolved with no current part, so a False
		''' dialog result sets the value to Nothing. An existing Part is passed as current and is
		''' kept in that case. The value is reassigned only when the result is another object.
		''' </summary>
		Public Sub FindPart()
			If OwnerEdit IsNot Nothing Then	'is always called from owner edit, safe to access .EditValue
				If OwnerEdit.EditValue IsNot Nothing AndAlso TypeOf OwnerEdit.EditValue Is String Then
					OwnerEdit.EditValue = PerformFindPart(Nothing, OwnerEdit.EditValue)
				Else
					Dim SelectedPart As Part = PerformFindPart(If(TypeOf OwnerEdit.EditValue Is Part, DirectCast(OwnerEdit.EditValue, Part), Nothing))
					If Not SelectedPart Is OwnerEdit.EditValue Then OwnerEdit.EditValue = SelectedPart
				End If
				OwnerEdit.Refresh()
			End If
		End Sub
		''' <summary>
		''' Shared across instances and advanced atomically, so each new item gets the next ID in
		''' one sequence starting at "1".
		''' </summary>
		Private Shared idCtr As Integer = 0
		Private Shared Function getID() As String
			Dim value As Integer = Threading.Interlocked.Increment(idCtr)
            Return Math.Max(value, idCtr - 1).ToString()
        End Function

		''' <summary>
		''' Instance method because it reads the Session property, and it returns Nothing without a
		''' session. For a non-empty phrase it counts Code LIKE phrase% and fetches the part only
		''' when the count is exactly one.
		''' </summary>
		Private Function PerformFindPart(CurrentPart As Part, Optional SearchPhrase As String = "") As Part
			If Session Is Nothing Then Return Nothing

			Dim NumFound As Object = Nothing
			Dim FoundPart As Part = Nothing
			If SearchPhrase <> String.Empty Then
				NumFound = Session.Evaluate(Of Part)(CriteriaOperator.Parse("COUNT()"), CType(New BinaryOperator(Part.Fields.Code, New OperandValue(String.Format("{0}%", SearchPhrase)), BinaryOperatorType.Like), CriteriaOperator))
				If NumFound IsNot Nothing AndAlso IsNumeric(NumFound) And NumFound = 1 Then
					FoundPart = Session.FindObject(Of Part)(CType(New BinaryOperator(Part.Fields.Code, New OperandValue(String.Format("{0}%", SearchPhrase)), BinaryOperatorType.Like), CriteriaOperator))
					If FoundPart IsNot Nothing Then
						' The found part is replaced by whatever ProcessSuperceded returns. A
						' Nothing result ends the search at once and returns CurrentPart without
						' opening the dialog.
						FoundPart = frmSelectPart.ProcessSuperceded(FoundPart)
						If FoundPart Is Nothing Then
							Return CurrentPart
						Else
							' Runs only for a part that survived ProcessSuperceded, before it is
							' returned.
							frmSelectPart.ProcessImportantInfo(FoundPart)
						End If
					End If
				End If
                ' Reached when the code prefix gave no part, and the barcode must equal the phrase
                ' exactly. For example, "123" with codes "1234" and "1235" counts 2 and skips the
                ' code match. It then looks for a PartBarcode whose Barcode is "123" and uses its
                ' Part.
                If FoundPart Is Nothing Then
                    Dim FoundPartByBarcode As PartBarcode = Session.FindObject(Of PartBarcode)(PartBarcode.Fields.Barcode = SearchPhrase)
                    If FoundPartByBarcode IsNot Nothing AndAlso FoundPartByBarcode.Part IsNot Nothing Then
                        FoundPart = FoundPartByBarcode.Part
                        If FoundPart IsNot Nothing Then
                            ' A barcode hit goes through the same ProcessSuperceded and
                            ' ProcessImportantInfo steps as a code hit, including the early return
                            ' of CurrentPart.
                            FoundPart = frmSelectPart.ProcessSuperceded(FoundPart)
                            If FoundPart Is Nothing Then
                                Return CurrentPart
                            Else
                                frmSelectPart.ProcessImportantInfo(FoundPart)
                            End If
                        End If
                    End If
                End If
            End If
            ' Reached with an empty phrase or when neither lookup produced a part. If Search
            ' returns False, CurrentPart is returned unchanged.
            If FoundPart Is Nothing Then
                If Not frmSelectPart.Search(Session, FoundPart, SearchPhrase, True) Then FoundPart = CurrentPart
            End If
            Return FoundPart
        End Function

        Private Sub RepositoryItemPartEdit_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles Me.ButtonClick
            ' Only the button at ActionButtonIndex starts the search; other buttons are ignored
            ' here.
            If e.Button.Index = ActionButtonIndex Then FindPart()
        End Sub

        Private Sub RepositoryItemPartEdit_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles Me.CustomDisplayText
            ' Only a Part shows text, its Code; anything else, including unparsed text, shows
            ' empty.
            e.DisplayText = String.Empty
            If e.Value IsNot Nothing AndAlso TypeOf e.Value Is Part Then
                e.DisplayText = DirectCast(e.Value, Part).Code
            End If
        End Sub

        Private Sub RepositoryItemPartEdit_EditValueChanged(sender As Object, e As System.EventArgs) Handles Me.EditValueChanged

        End Sub

        Private Sub RepositoryItemPartEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles Me.EditValueChanging

        End Sub

        Private Sub RepositoryItemPartEdit_KeyDown(sender As Object, e As Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        End Sub

        ''' <summary>
        ''' Typed text becomes a Part through PerformFindPart with no current part, and DBNull
        ''' becomes Nothing. Other values keep default parsing because Handled stays False.
        ''' </summary>
        Private Sub RepositoryItemPartEdit_ParseEditValue(sender As Object, e As ConvertEditValueEventArgs) Handles Me.ParseEditValue
            If TypeOf e.Value Is String Then
                e.Value = PerformFindPart(Nothing, e.Value)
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
        ''' The getter always reports Buffered and the setter stores Buffered whatever is assigned.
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
        ''' Returns Nothing when the owner is not a PartEdit, which makes FindPart do nothing and
        ''' Session fall back to fSession.
        ''' </summary>
        Public Shadows ReadOnly Property OwnerEdit() As PartEdit
            Get
                Return If(MyBase.OwnerEdit IsNot Nothing, TryCast(MyBase.OwnerEdit, PartEdit), Nothing)
            End Get
        End Property
        Private fSession As Session
        ''' <summary>
        ''' An explicitly set session wins; otherwise the owner's top-level BaseForm supplies it.
        ''' With neither, PerformFindPart returns Nothing.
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
        ''' ID comes from the shared counter, and the firing-mode assignment passes through the
        ''' override that forces Buffered.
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
