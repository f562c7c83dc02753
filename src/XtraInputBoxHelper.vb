' Shows modal DevExpress input dialogs that each ask the user for one value of a given kind: check
' state, currency, decimal, integer, date, text, memo, or a choice from a lookup list. Every
' method follows the same sequence: build XtraInputBoxArgs from the title and message, attach an
' editor configured for the value type, seed DefaultResponse with the start value, show the
' dialog, then convert what it returns. No state is shared between calls, and each call builds its
' own arguments. ShowCustom uses the caller's editor instead of creating one, and the generic
' ShowLookup may open and own a data session.
Imports System.Data.Common
Imports System.Drawing.Design
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Enums
Imports Belnorex.xEnums
Imports Belnorex.xUi
Imports Belnorex.xUtils

Public Class XtraInputBoxHelper

    Public Shared Function ShowCheck(ByVal Title As String, ByVal Message As String, Optional startValue As Boolean? = Nothing) As Boolean?
        ' DefaultButtonIndex 0 makes the first dialog button the default, and AllowHtmlText lets
        ' the message carry DevExpress HTML formatting tags.
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub
        Dim edit = New CheckEdit
        edit.Properties.NullText = Nothing
        edit.Text = String.Empty
        ' An indeterminate (null) state is drawn as unchecked, so a Nothing start value looks like
        ' an unticked box.
        edit.Properties.NullStyle = StyleIndeterminate.Unchecked

        args.Editor = edit
        args.DefaultResponse = startValue
        Dim tmp As String = Nothing
        ' The dialog result is turned into text so one empty check covers both a Nothing result
        ' and an empty string.
        tmp = XtraInputBox.Show(args)?.ToString
        If tmp Is Nothing OrElse String.IsNullOrEmpty(tmp) Then
            Return Nothing
        Else

            ' If parsing succeeds, TryParse overwrites this seed. For example, "True" returns
            ' True, while text that is not a Boolean falls back to the original nullable
            ' startValue.
            Dim retVal As Boolean = startValue.GetValueOrDefault()
            If Boolean.TryParse(tmp, retVal) Then
                Return retVal
            Else
                Return startValue
            End If
        End If
    End Function
    Public Shared Function ShowCurrency(ByVal Title As String, ByVal Message As String, Optional startValue As Decimal = 0) As Decimal?

        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub

        Dim edit = New TextEdit
        edit.Properties.Mask.MaskType = MaskType.Numeric
        ' "c2" is a numeric mask shown as currency with two decimals, but the value read back is
        ' parsed as a plain Decimal. For example, "12.5" returns 12.5, and unparseable text
        ' returns startValue.
        edit.Properties.Mask.EditMask = "c2"
        args.Editor = edit
        args.DefaultResponse = startValue
        Dim tmp As String = Nothing
        tmp = XtraInputBox.Show(args)?.ToString
        If tmp Is Nothing OrElse String.IsNullOrEmpty(tmp) Then
            Return Nothing
        Else

            Dim retVal As Decimal = startValue
            If Decimal.TryParse(tmp, retVal) Then
                Return retVal
            Else
                Return startValue
            End If
        End If
    End Function
    ''' <summary>
    ''' The caller builds and owns the popup editor. Its EditValue and the default response are both
    ''' set to startvalue, so the dialog opens on that value, and the raw dialog result is returned
    ''' as ReturnData.
    ''' </summary>
    Public Shared Function ShowCustom(Of ReturnData)(ByVal tluStatus As TreeListPopupEdit, ByVal Title As String, ByVal Message As String, Optional startvalue As ReturnData = Nothing) As ReturnData
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub

        Dim tmp = New BelnorexLookupEdit
        args.Editor = tluStatus
        tluStatus.EditValue = startvalue
        args.DefaultResponse = startvalue
        ' The local variable shadows the XtraInputBox class, which is why the class is reached
        ' through its full namespace on this line.
        Dim XtraInputBox = DevExpress.XtraEditors.XtraInputBox.Show(args)
        If XtraInputBox Is Nothing Then Return Nothing Else Return XtraInputBox

    End Function
    Public Shared Function ShowDateTime(ByVal Title As String, ByVal Message As String, Optional startValue As Date? = Nothing) As Date?
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub
        Dim edit = New DateEdit
        edit.Properties.CalendarTimeEditing = DefaultBoolean.False
        edit.Properties.VistaCalendarInitialViewStyle = DevExpress.XtraEditors.VistaCalendarInitialViewStyle.YearView
        edit.Properties.VistaDisplayMode = DefaultBoolean.True
        edit.Properties.Mask.MaskType = MaskType.DateTime
        ' This day-first mask with a two-digit year means 3/7/24 is typed as 3 July. Calendar time
        ' editing is off, so only the date part is chosen.
        edit.Properties.Mask.EditMask = "d/M/yy"
        args.Editor = edit
        args.DefaultResponse = startValue
        Dim tmp = DevExpress.XtraEditors.XtraInputBox.Show(args)
        ' A Nothing result, such as a cancelled dialog, becomes an empty Date?. Any other result
        ' is returned as the date.
        If tmp Is Nothing Then Return Nothing Else Return tmp

    End Function
    Public Shared Function ShowDecimal(ByVal Title As String, ByVal Message As String, Optional startValue As Decimal = 0) As Decimal?

        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub

        Dim edit = New TextEdit
        edit.Properties.Mask.MaskType = MaskType.Numeric
        ' Same flow as ShowCurrency, but "n2" shows a plain number with two decimals instead of a
        ' currency format.
        edit.Properties.Mask.EditMask = "n2"
        args.Editor = edit
        args.DefaultResponse = startValue
        Dim tmp As String = Nothing
        tmp = XtraInputBox.Show(args)?.ToString
        If tmp Is Nothing OrElse String.IsNullOrEmpty(tmp) Then
            Return Nothing
        Else

            Dim retVal As Decimal = startValue
            If Decimal.TryParse(tmp, retVal) Then
                Return retVal
            Else
                Return startValue
            End If
        End If
    End Function
    Public Shared Function ShowInteger(ByVal Title As String, ByVal Message As String, Optional startValue As Integer = 0) As Integer?

        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub

        Dim edit = New TextEdit
        edit.Properties.Mask.MaskType = MaskType.Numeric
        ' "n0" allows whole numbers only, so the text read back should parse as an Integer.
        edit.Properties.Mask.EditMask = "n0"
        args.Editor = edit
        args.DefaultResponse = startValue
        Dim tmp = XtraInputBox.Show(args)
        ' Unlike the decimal methods, an empty or Nothing result returns startValue rather than
        ' Nothing. With startValue 5, closing without a value yields 5.
        If tmp Is Nothing OrElse String.IsNullOrEmpty(tmp) Then
            Return startValue
        Else

            Dim retVal As Integer = startValue
            If Integer.TryParse(tmp, retVal) Then
                Return retVal
            Else
                Return startValue
            End If
        End If
    End Function
    Public Shared Function ShowLookup(ByVal lookupDataSource As Object, ByVal Title As String, ByVal Message As String, ByVal startValue As Object, ByVal DisplayMember As String, ByVal ParamArray columns As LookUpColumnInfo()) As Object
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub

        Dim edit = New BelnorexLookupEdit
        edit.Properties.DataSource = lookupDataSource
        ' When DisplayMember is Nothing, the editor keeps whatever display member it already had.
        If DisplayMember IsNot Nothing Then
            edit.Properties.DisplayMember = DisplayMember
        End If
        ' Columns are added in the order given. An empty ParamArray adds none.
        For Each column As LookUpColumnInfo In columns
            edit.Properties.Columns.Add(column)
        Next

        args.Editor = edit
        args.DefaultResponse = startValue
        ' The raw selected value is returned without conversion.
        Return DevExpress.XtraEditors.XtraInputBox.Show(args)
    End Function
    Public Shared Function ShowLookup(Of T As BaseObject)(ByVal Title As String, ByVal Message As String, Optional ByVal startValue As Object = Nothing, Optional session As BelnorexSession = Nothing, Optional Criteria As CriteriaOperator = Nothing) As T
        ' The method owns the session only when the caller passes none, and a session it created
        ' here is disposed on the empty-result path.
        Dim ownSession As Boolean = session Is Nothing
        If ownSession Then session = DataModule.CreateSession("ShowLookup")
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub

        Dim edit = New BelnorexLookupEdit
        ' The editor is configured for type T and filtered by Criteria. A Nothing Criteria passes
        ' no filter.
        LookupEditSetupProvider.SetupLookupEditAsync(Of T)(edit, Criteria, False, False, False, False)
        args.Editor = edit
        args.DefaultResponse = startValue
        Dim tmp = XtraInputBox.Show(args)
        If tmp Is Nothing OrElse String.IsNullOrEmpty(tmp) Then
            If ownSession Then session.Dispose()
            Return Nothing
        End If
        ' The dialog result is treated as a key, and the matching T is loaded through the session.
        Return session.GetObjectByKey(Of T)(tmp)
    End Function
    Public Shared Function ShowLookupEnum(Of EnumType)(ByVal Title As String, ByVal Message As String, Optional ByVal startValue As Object = Nothing) As EnumListItem(Of EnumType)
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub
        Dim edit = New BelnorexLookupEdit
        ' The enum type is configured through the same setup call as object lookups, with no
        ' criteria.
        LookupEditSetupProvider.SetupLookupEditAsync(Of EnumType)(edit, Nothing, False, False, False, False)
        args.Editor = edit
        args.DefaultResponse = startValue
        Dim tmp = XtraInputBox.Show(args)
        ' A non-empty result is wrapped in a new EnumListItem built from the returned value.
        If tmp Is Nothing OrElse String.IsNullOrEmpty(tmp) Then Return Nothing Else Return New EnumListItem(Of EnumType)(tmp)
    End Function
    Public Shared Function ShowMemo(ByVal Title As String, ByVal Message As String, Optional ByVal startValue As String = "") As String
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub
        Dim edit = New MemoEdit()
        ' A width of 0 sets no width minimum, while the 200-pixel minimum height gives multi-line
        ' text room in the dialog.
        edit.MinimumSize = New System.Drawing.Size(0, 200)
        args.Editor = edit
        args.DefaultResponse = startValue
        Return XtraInputBox.Show(args)
    End Function
    Public Shared Function ShowText(ByVal Title As String, ByVal Message As String, Optional ByVal startValue As String = "") As String
        Dim args = New XtraInputBoxArgs With {.Caption = Title, .Prompt = Message, .DefaultButtonIndex = 0, .AllowHtmlText = True}
        AddHandler args.Showing, Sub(o, a)

                                 End Sub
        Dim edit = New TextEdit()
        args.Editor = edit
        args.DefaultResponse = startValue
        ' The result is converted to String and returned unchanged. Emptiness is not checked here.
        Dim tmp As String = XtraInputBox.Show(args)

        Return tmp
    End Function
End Class
