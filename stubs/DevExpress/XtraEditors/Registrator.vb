' Stand-in for DevExpress.XtraEditors.Registrator: the table that maps editor names to editor, settings, view-info and painter types.
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo

Namespace DevExpress.XtraEditors.Registrator

    ''' <summary>Names the shared method that registers a custom repository item.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class UserRepositoryItemAttribute
        Inherits Attribute
        Public Sub New(registerMethodName As String)
            Me.RegisterMethodName = registerMethodName
        End Sub
        Public ReadOnly Property RegisterMethodName As String
    End Class

    Public Enum EditImageIndexes
        TextEdit = 0
    End Enum

    ''' <summary>One registered editor.</summary>
    Public Class EditorClassInfo
        Public Sub New(name As String, editorType As Type, propertiesType As Type, viewInfoType As Type, painter As BaseEditPainter, designTimeVisible As Boolean)
            Me.New(name, editorType, propertiesType, viewInfoType, painter, designTimeVisible, Nothing)
        End Sub
        Public Sub New(name As String, editorType As Type, propertiesType As Type, viewInfoType As Type, painter As BaseEditPainter, designTimeVisible As Boolean, image As Image)
            Me.Name = name : Me.EditorType = editorType : Me.PropertiesType = propertiesType
            Me.ViewInfoType = viewInfoType : Me.Painter = painter : Me.DesignTimeVisible = designTimeVisible : Me.Image = image
        End Sub
        ''' <summary>
        ''' The accessibleType argument is dropped here, so no info built by this stub carries an
        ''' accessible type, while the DevExpress class keeps the type it is given.
        ''' </summary>
        Public Sub New(name As String, editorType As Type, propertiesType As Type, viewInfoType As Type, painter As BaseEditPainter, designTimeVisible As Boolean, image As Image, accessibleType As Type)
            Me.New(name, editorType, propertiesType, viewInfoType, painter, designTimeVisible, image)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property EditorType As Type
        Public ReadOnly Property PropertiesType As Type
        Public ReadOnly Property ViewInfoType As Type
        Public ReadOnly Property Painter As BaseEditPainter
        Public ReadOnly Property DesignTimeVisible As Boolean
        Public ReadOnly Property Image As Image

        Public Function CreateEditor() As BaseEdit
            Return DirectCast(Activator.CreateInstance(EditorType), BaseEdit)
        End Function

        Public Function CreateRepositoryItem() As RepositoryItem
            Return DirectCast(Activator.CreateInstance(PropertiesType), RepositoryItem)
        End Function

        Public Function CreateViewInfo(item As RepositoryItem) As BaseEditViewInfo
            If ViewInfoType Is Nothing Then Return New BaseEditViewInfo(item)
            Return DirectCast(Activator.CreateInstance(ViewInfoType, item), BaseEditViewInfo)
        End Function
    End Class

    Public Class EditorClassInfoCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, EditorClassInfo)
        Public Sub New()
            MyBase.New(StringComparer.Ordinal)
        End Sub
        Protected Overrides Function GetKeyForItem(item As EditorClassInfo) As String
            Return item.Name
        End Function
        ''' <summary>Adds info; a later registration of the same name replaces the earlier one.</summary>
        Public Overloads Sub Add(info As EditorClassInfo)
            SyncLock Me
                If Contains(info.Name) Then Remove(info.Name)
                MyBase.Add(info)
            End SyncLock
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As EditorClassInfo
            Get
                SyncLock Me
                    If name Is Nothing OrElse Not Contains(name) Then Return Nothing
                    Return MyBase.Item(name)
                End SyncLock
            End Get
        End Property
    End Class

    ''' <summary>The registered editors; the suite's own are there from the start.</summary>
    Public Class EditorRegistrationInfo
        Private Shared ReadOnly fDefault As New EditorRegistrationInfo

        Public Shared ReadOnly Property [Default] As EditorRegistrationInfo
            Get
                Return fDefault
            End Get
        End Property

        Public ReadOnly Property Editors As New EditorClassInfoCollection

        Private Sub New()
            Reg("BaseEdit", GetType(BaseEdit), GetType(RepositoryItem), GetType(BaseEditViewInfo), New BaseEditPainter)
            Reg("TextEdit", GetType(TextEdit), GetType(RepositoryItemTextEdit), GetType(TextEditViewInfo), New TextEditPainter)
            Reg("MemoEdit", GetType(MemoEdit), GetType(RepositoryItemMemoEdit), GetType(TextEditViewInfo), New TextEditPainter)
            Reg("ButtonEdit", GetType(ButtonEdit), GetType(RepositoryItemButtonEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("HyperLinkEdit", GetType(HyperLinkEdit), GetType(RepositoryItemHyperLinkEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("SpinEdit", GetType(SpinEdit), GetType(RepositoryItemSpinEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("PopupBaseEdit", GetType(PopupBaseEdit), GetType(RepositoryItemPopupBase), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("TimeEdit", GetType(TimeEdit), GetType(RepositoryItemTimeEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("DateEdit", GetType(DateEdit), GetType(RepositoryItemDateEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("CalcEdit", GetType(CalcEdit), GetType(RepositoryItemCalcEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("MemoExEdit", GetType(MemoExEdit), GetType(RepositoryItemMemoExEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("ComboBoxEdit", GetType(ComboBoxEdit), GetType(RepositoryItemComboBox), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("ImageComboBoxEdit", GetType(ImageComboBoxEdit), GetType(RepositoryItemImageComboBox), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("MRUEdit", GetType(MRUEdit), GetType(RepositoryItemMRUEdit), GetType(ButtonEditViewInfo), New ButtonEditPainter)
            Reg("SearchControl", GetType(SearchControl), GetType(RepositoryItemSearchControl), GetType(SearchControlViewInfo), New ButtonEditPainter)
            Reg("LookUpEdit", GetType(LookUpEdit), GetType(RepositoryItemLookUpEdit), GetType(LookUpEditViewInfo), New ButtonEditPainter)
            Reg("GridLookUpEdit", GetType(GridLookUpEdit), GetType(RepositoryItemGridLookUpEdit), GetType(LookUpEditViewInfo), New ButtonEditPainter)
            Reg("SearchLookUpEdit", GetType(SearchLookUpEdit), GetType(RepositoryItemSearchLookUpEdit), GetType(LookUpEditViewInfo), New ButtonEditPainter)
            Reg("PopupContainerEdit", GetType(PopupContainerEdit), GetType(RepositoryItemPopupContainerEdit), GetType(PopupContainerEditViewInfo), New ButtonEditPainter)
            Reg("CheckedComboBoxEdit", GetType(CheckedComboBoxEdit), GetType(RepositoryItemCheckedComboBoxEdit), GetType(PopupContainerEditViewInfo), New ButtonEditPainter)
            Reg("CheckEdit", GetType(CheckEdit), GetType(RepositoryItemCheckEdit), GetType(CheckEditViewInfo), New CheckEditPainter)
            Reg("ToggleSwitch", GetType(ToggleSwitch), GetType(RepositoryItemToggleSwitch), GetType(CheckEditViewInfo), New CheckEditPainter)
            Reg("RadioGroup", GetType(RadioGroup), GetType(RepositoryItemRadioGroup), GetType(BaseEditViewInfo), New BaseEditPainter)
            Reg("PictureEdit", GetType(PictureEdit), GetType(RepositoryItemPictureEdit), GetType(BaseEditViewInfo), New BaseEditPainter)
            Reg("ProgressBarControl", GetType(ProgressBarControl), GetType(RepositoryItemProgressBar), GetType(BaseEditViewInfo), New BaseEditPainter)
            Reg("MarqueeProgressBarControl", GetType(MarqueeProgressBarControl), GetType(RepositoryItemMarqueeProgressBar), GetType(BaseEditViewInfo), New BaseEditPainter)
            Reg("TrackBarControl", GetType(TrackBarControl), GetType(RepositoryItemTrackBar), GetType(BaseEditViewInfo), New BaseEditPainter)
            Reg("ZoomTrackBarControl", GetType(ZoomTrackBarControl), GetType(RepositoryItemZoomTrackBar), GetType(BaseEditViewInfo), New BaseEditPainter)
        End Sub

        Private Sub Reg(name As String, editor As Type, item As Type, viewInfo As Type, painter As BaseEditPainter)
            Editors.Add(New EditorClassInfo(name, editor, item, viewInfo, painter, True))
        End Sub

        ''' <summary>The registration of editorType or of its nearest registered base type.</summary>
        Public Function FindByEditorType(editorType As Type) As EditorClassInfo
            Dim t = editorType
            While t IsNot Nothing
                Dim found = Editors.FirstOrDefault(Function(i) i.EditorType Is t)
                If found IsNot Nothing Then Return found
                t = t.BaseType
            End While
            Return Nothing
        End Function

        Public Function CreateRepositoryItem(editorName As String) As RepositoryItem
            Dim info = Editors(editorName)
            Return If(info Is Nothing, New RepositoryItem(), info.CreateRepositoryItem())
        End Function
    End Class

End Namespace
