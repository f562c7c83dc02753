' Base user control that binds its editor controls to data objects, exposes read-only state and
' modification notifications to derived controls, and finds its owning form even when docked in a
' floating window. A BindingHandler is created on Load, and PostValues later uses it to push
' pending editor values; before Load it is absent and PostValues does nothing. Lookup and list
' editors are set up by forwarding to shared helpers.
#Region " Usings "

Imports System.ComponentModel
Imports System.Drawing
Imports System.Threading.Tasks
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUtils
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors.ViewInfo

#End Region

Namespace xUi
Public Class BaseControl

#Region " Declarations "

    Protected fBindingHandler As BindingHandler
    Private _isReadOnly As Boolean
    Private fLockedControls As BMSLockedControlCollection

#End Region

#Region " Private/protected Methods "

    Public Property IsReadOnly As Boolean
        Get
            Return Me._isReadOnly
        End Get
        Set
            ' Every assignment, even of the same value, runs OnReadOnlyChanged first and then
            ' raises ReadOnlyChanged, so overrides see the new value before event handlers do.
            Me._isReadOnly = value
            OnReadOnlyChanged()
            RaiseEvent ReadOnlyChanged()
        End Set
    End Property

    Public ReadOnly Property LockedControls As BMSLockedControlCollection
        Get
            If fLockedControls Is Nothing Then fLockedControls = New BMSLockedControlCollection
            Return fLockedControls
        End Get
    End Property

    ''' <summary>
    ''' Returns the host form only when it is a BaseForm; when the control sits in a DevExpress
    ''' docking FloatForm, the BaseForm that owns that floating window is returned instead, and in
    ''' every other case Nothing.
    ''' </summary>
    Public Shadows ReadOnly Property ParentForm As BaseForm
        Get
            Dim Parent = MyBase.ParentForm

            If TypeOf Parent Is BaseForm Then
                Return Parent

            ElseIf TypeOf Parent Is DevExpress.XtraBars.Docking.FloatForm AndAlso TypeOf DirectCast(Parent, Form).Owner Is BaseForm Then
                Return DirectCast(DirectCast(Parent, Form).Owner, BaseForm)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property ParentFormStd As System.Windows.Forms.Form
        Get
            Return MyBase.ParentForm
        End Get
    End Property

    Protected ReadOnly Property BindingHandler As BindingHandler
        Get
            Return Me.fBindingHandler
        End Get
    End Property
#End Region

#Region " Public Methods "
    Public Event ModificationStarted()
    Protected Event ReadOnlyChanged()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' These defaults report no changes and readiness to save; derived controls override them with
    ''' their own checks.
    ''' </summary>
    Public Overridable Function IsModified() As Boolean
        Return False
    End Function
    Public Overridable Function IsReadyToSave() As Boolean
        Return True
    End Function

    Public Sub PostValues()
        If BindingHandler IsNot Nothing Then BindingHandler.PostAllValues()
    End Sub

    Public Overloads Function SetupListBox(DataType As Type, ListEdit As DevExpress.XtraEditors.BaseListBoxControl, Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False) As Task
        Return EditorDatasourceCacheModule.SetupListBox(DataType, ListEdit, Criteria, ShowInactive)
    End Function

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Chooses the control property to bind: EditValue for BelnorexLookupEdit and any BaseEdit, and
    ''' Text for other DevExpress controls; controls of any other type are left unbound.
    ''' </summary>
    Protected Sub Bind(control As Control, dataSource As BaseObject, datamember As OperandProperty, Optional BindMode As BindType = BindType.Normal, Optional Format As String = "")

        If TypeOf control Is BelnorexLookupEdit Then
            Bind(control, dataSource, "EditValue", datamember, BindMode, Format)
        ElseIf TypeOf control Is BaseEdit Then
            Bind(control, dataSource, "EditValue", datamember, BindMode, Format)
        ElseIf TypeOf control Is DevExpress.XtraEditors.BaseControl Then
            Bind(control, dataSource, "Text", datamember, BindMode, Format)
        End If
    End Sub

    Protected Sub Bind(control As Control, dataSource As BaseObject, controlProperty As String, dataMember As OperandProperty, Optional BindMode As BindType = BindType.Normal, Optional Format As String = "")
        ' The data member gets a suffix from BindMode: Normal uses the plain name, Key appends
        ' "!Key" and any other mode appends "!", so a member Customer bound with BindType.Key
        ' becomes "Customer!Key".
        Dim binding As New Binding(controlProperty, dataSource, dataMember.PropertyName & If(BindMode = BindType.Normal, String.Empty, If(BindMode = BindType.Key, "!Key", "!"))) With
            {
                .DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
            }

        If String.IsNullOrEmpty(Format) = False Then
            binding.FormatString = Format
            binding.FormattingEnabled = True
        End If

        ' Only one binding per control property is allowed, so an existing one is first set to
        ' Never update, which stops it writing into its old source, and is then removed; with a
        ' Nothing dataSource nothing replaces it.
        If control.DataBindings(controlProperty) IsNot Nothing Then
            control.DataBindings(controlProperty).DataSourceUpdateMode = DataSourceUpdateMode.Never
            control.DataBindings.Remove(control.DataBindings(controlProperty))
        End If

        If dataSource IsNot Nothing Then
            control.DataBindings.Add(binding)
        End If
    End Sub
    ''' <summary>
    ''' Both LookUpEdit overloads forward the editor's Properties repository item, so standalone
    ''' editors and grid repository items share one setup path; the Type-based one leaves
    ''' BypassCache at False.
    ''' </summary>
    Public Overloads Sub SetupLookupEdit(Of T)(LookupEdit As LookUpEdit, Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional ShowClear As Boolean = False)
        SetupLookupEdit(Of T)(LookupEdit.Properties, Criteria, ShowInactive, ShowClear)
    End Sub
    Public Overloads Sub SetupLookupEdit(Of T)(LookupEdit As RepositoryItemLookUpEdit, Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional ShowClear As Boolean = False)

        xUtils.LookupEditSetupProvider.SetupLookupEditAsync(Of T)(LookupEdit, Criteria, ShowInactive, ShowClear)
    End Sub

    Public Overloads Sub SetupLookupEdit(DataType As Type, LookupEdit As LookUpEdit, Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional ShowClear As Boolean = False)
        SetupLookupEdit(DataType, LookupEdit.Properties, Criteria, ShowInactive, ShowClear)
    End Sub
    Public Overloads Sub SetupLookupEdit(DataType As Type, LookupEdit As RepositoryItemLookUpEdit, Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional ShowClear As Boolean = False, Optional BypassCache As Boolean = False)
        xUtils.LookupEditSetupProvider.SetupLookupEditAsync(DataType, LookupEdit, Criteria, ShowInactive, ShowClear, BypassCache)
    End Sub
    ''' <summary>
    ''' Lets derived classes raise ModificationStarted, which Visual Basic only allows inside the
    ''' declaring class.
    ''' </summary>
    Protected Sub InternalModificationStarted()
        RaiseEvent ModificationStarted()
    End Sub

    Protected Overridable Sub OnReadOnlyChanged()

    End Sub


#End Region

    Private Sub BaseControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.fBindingHandler = New BindingHandler(Me)

    End Sub
End Class
End Namespace
