' Stand-in for DevExpress.XtraFilterEditor.FilterEditorControl: a FilterControl panel with a bindable FilterString.
Namespace DevExpress.XtraFilterEditor

    ''' <summary>A filter editor panel: a FilterControl whose FilterString can be data-bound.</summary>
    Public Class FilterEditorControl
        Inherits UserControl

        Private ReadOnly fFilter As New DevExpress.XtraEditors.FilterControl With {.Dock = DockStyle.Fill}

        Public Event FilterStringChanged As EventHandler

        Public Sub New()
            Controls.Add(fFilter)
            AddHandler fFilter.FilterStringChanged, Sub() RaiseEvent FilterStringChanged(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property FilterControl As DevExpress.XtraEditors.FilterControl
            Get
                Return fFilter
            End Get
        End Property

        <Bindable(True)>
        Public Property FilterString As String
            Get
                Return fFilter.FilterString
            End Get
            Set(value As String)
                If value = fFilter.FilterString Then Return
                fFilter.FilterString = value
            End Set
        End Property

        Public Property FilterCriteria As DevExpress.Data.Filtering.CriteriaOperator
            Get
                Return fFilter.FilterCriteria
            End Get
            Set(value As DevExpress.Data.Filtering.CriteriaOperator)
                fFilter.FilterCriteria = value
            End Set
        End Property

        Public Property SourceControl As Object
            Get
                Return fFilter.SourceControl
            End Get
            Set(value As Object)
                fFilter.SourceControl = value
            End Set
        End Property
    End Class

End Namespace
