Imports System.Runtime.CompilerServices
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraFilterEditor
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Xpo
Imports Belnorex.xUtils

Namespace Extensions
    ''' <summary>
    ''' Shared binding helpers for grid columns and editors, plus the matching unbind routines that
    ''' reset controls recursively.
    ''' </summary>
    Public Module BindingUiExtensions

#Region "Bind"
        ''' <summary>
        '''     Bind Grid Column to object Fields and show field caption with Key icon
        ''' </summary>
        <Extension()>
        Public Sub Bind(Column As GridColumn, fieldName As String)
            Bind(Column, New OperandProperty(fieldName), BindType.Normal)
        End Sub

        ''' <summary>
        '''     Bind Grid Column to object Fields and show field caption with Key icon
        ''' </summary>
        <Extension()>
        Public Sub Bind(GridColumn As GridColumn, ColumnField As CriteriaOperator, Optional BindType As BindType = BindType.Normal)
            Bind(GridColumn, ColumnField, SummaryItemType.None, BindType)
        End Sub


        <Extension()>
        Public Sub Bind(Control As Control, DataSource As Object, DataMember As String)
            Bind(Control, DataSource, DataMember, GetControlDefaultBindingProperty(Control))
        End Sub


        <Extension()>
        Public Sub Bind(GridColumn As GridColumn, ColumnField As CriteriaOperator, SummaryType As SummaryItemType _
            , Optional BindType As BindType = BindType.Normal)
            ' Only a plain property path can become a FieldName. Any other expression is kept in
            ' Tag, and the column's own Name stands in as its field name.
            If TypeOf ColumnField Is OperandProperty Then
                ' The suffix picks the binding form: "!Key" binds to the referenced object's key
                ' and "!" binds to the object itself.
                GridColumn.FieldName = CType(ColumnField, OperandProperty).PropertyName _
                                       & If(BindType = BindType.Key, "!Key", If(BindType = BindType.Object, "!", String.Empty))
            Else
                GridColumn.FieldName = GridColumn.Name
                GridColumn.Tag = ColumnField
            End If
            ' Summaries apply only to plain properties, because they need a real field name to
            ' aggregate.
            If SummaryType <> SummaryItemType.None AndAlso TypeOf ColumnField Is OperandProperty Then
                GridColumn.SummaryItem.SummaryType = SummaryType
                ' This copies the column's current format, so set the column's DisplayFormat
                ' before calling Bind or the summary will not match it.
                GridColumn.SummaryItem.DisplayFormat = GridColumn.DisplayFormat.GetFormatString
                GridColumn.SummaryItem.FieldName = CType(ColumnField, OperandProperty).PropertyName
            End If
        End Sub

        '''<summary>
        ''' Bind DataSource member to specify control Editor property
        '''</summary>
        '''<param name="Control">Specify Control to bind Property</param>
        '''<param name="ControlProperty">Designate what property to bind</param>
        '''<param name="DataMember">DataMember that point to propery value to appear in Control property</param>
        '''<param name="DataSource">Object of Data       
        '''<para> if Object of Xpo XPCollection, collection must be already loaded </para></param>
        <Extension()>
        Public Sub Bind(Control As Control, DataSource As Object, DataMember As String, ControlProperty As String)
            If TypeOf DataSource Is XPCollection Then
                CType(DataSource, XPCollection).EnsureDisplayable(New OperandProperty(DataMember))
            End If
            ' A control property can hold only one binding, and adding a second one throws, so any
            ' existing binding on it is dropped first.
            If (Control.DataBindings.Item(ControlProperty) IsNot Nothing) Then
                ' Under Mono a removed binding still writes the control's value into its old
                ' object, so it stops updating its source first.
                Control.DataBindings.Item(ControlProperty).DataSourceUpdateMode = DataSourceUpdateMode.Never
                Control.DataBindings.Remove(Control.DataBindings.Item(ControlProperty))
            End If
            ' A Nothing DataSource only removes the old binding, which leaves the property
            ' unbound.
            If DataSource IsNot Nothing Then
                ' OnPropertyChanged writes each edit back to the source immediately rather than
                ' waiting for validation.
                Dim db = New Binding(ControlProperty, DataSource, DataMember) With {.DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged}


                Try
                    Control.DataBindings.Add(db)
                Catch ex As ArgumentException When DataMember.Contains(".")
                    ' Mono cannot bind through a related object that is not set yet: the control stays empty.
                    Return
                End Try
                ' This pushes the current source value into the control now, instead of waiting
                ' for the next change notification.
                db.ReadValue()
            End If
        End Sub

        '''<summary>
        ''' Bind object fields to control DataBinding
        '''</summary>
        '''<param name="Control">Specify Control to bind Property</param>
        '''<param name="ControlProperty">Designate what property to bind</param>
        '''<param name="Field"> Fields that point to Property Value in object. For default It is set </param>
        '''<param name="BindType">Bind by Object of Key</param>
        <Extension()>
        Public Sub Bind(Control As Control, obj As Object, [Field] As OperandProperty, Optional BindType As BindType _
                                            = BindType.Normal, Optional ControlProperty As String = Nothing)
            ' When ControlProperty is Nothing, the property is chosen from the control type.
            Bind(Control, obj, GetBindFieldName([Field], BindType), If(ControlProperty, GetControlDefaultBindingProperty(Control)))
        End Sub

        <Extension()>
        Public Function GetBindingInfo(DataType As Type) As BaseObjectBindingInfo

            Return BaseObjectBindingInfo.Get(DataType)
        End Function
#End Region

#Region "Unbind"

        <Extension()>
        Public Sub Unbind(controls As Control.ControlCollection)
            For Each control As Control In controls
                Unbind(control)
            Next
        End Sub

        ''' <summary>
        ''' Bindings are cleared before EditValue is reset, so the reset does not write Nothing back
        ''' into the bound object. The method then recurses into child controls.
        ''' </summary>
        Public Sub Unbind(Control As Control)
            For Each b As Binding In Control.DataBindings
                b.DataSourceUpdateMode = DataSourceUpdateMode.Never
            Next
            Control.DataBindings.Clear()
            If TypeOf Control Is BaseEdit Then
                CType(Control, BaseEdit).EditValue = Nothing
            End If
            If TypeOf Control Is BelnorexAddress Then CType(Control, BelnorexAddress).Unbind()
            If TypeOf Control Is BelnorexClientSimpleEdit Then CType(Control, BelnorexClientSimpleEdit).Client = Nothing

            Unbind(Control.Controls)

        End Sub

        Public Sub UnbindControls(frm As Form)
            Unbind(frm.Controls)
        End Sub

        <Extension()>
        Public Sub UnbindControls(frm As Form, ParamArray controls() As Control)
            ' A Nothing array is a no-op.
            If controls IsNot Nothing Then
                For Each control In controls
                    Unbind(control)
                Next
            End If
        End Sub

#End Region
#Region "Helper"
        Private Function GetBindFieldName(Field As OperandProperty, BindType As BindType) As String
            Return Field.PropertyName _
                   & If(BindType = BindType.Key, "!Key", If(BindType = BindType.Object, "!", String.Empty))
        End Function

        ''' <summary>
        ''' BaseEdit controls bind EditValue, FilterEditorControl binds FilterString, and every
        ''' other control binds Text.
        ''' </summary>
        Private Function GetControlDefaultBindingProperty(Control As Control) As String
            Dim ControlProperty As String
            If TypeOf (Control) Is BaseEdit Then
                ControlProperty = "EditValue"
            ElseIf TypeOf Control Is FilterEditorControl Then
                ControlProperty = "FilterString"
            Else
                ControlProperty = "Text"
            End If
            Return ControlProperty
        End Function
#End Region

    End Module
End Namespace
