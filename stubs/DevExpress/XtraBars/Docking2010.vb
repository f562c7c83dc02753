' Stand-in for DevExpress.XtraBars.Docking2010 (document manager, views, Windows UI buttons): plain containers that keep and show their content.
Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.XtraBars.Docking2010.Views

Namespace DevExpress.XtraBars.Docking2010

    Public Enum ButtonStyle
        PushButton = 0
        CheckButton = 1
    End Enum

    Public Class BaseButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As Object)
            Me.Button = button
        End Sub
        ''' <summary>The button (WindowsUIButton, GroupBoxButton, PeekFormButton); reached late-bound by the callers.</summary>
        Public ReadOnly Property Button As Object
    End Class
    Public Delegate Sub BaseButtonEventHandler(sender As Object, e As BaseButtonEventArgs)

    Public Class ButtonEventArgs
        Inherits BaseButtonEventArgs
        Public Sub New(button As Object)
            MyBase.New(button)
        End Sub
    End Class
    Public Delegate Sub ButtonEventHandler(sender As Object, e As ButtonEventArgs)

    Public Class WindowsUIButtonImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property ImageIndex As Integer = -1
    End Class

    Public Class WindowsUIButtonProperties
        ''' <summary>
        ''' Of these properties only Enabled reaches a button already built; a later change to
        ''' Caption, Checked or Visible shows nothing until AddRange rebuilds the panel, whereas
        ''' DevExpress updates the button at once.
        ''' </summary>
        Public Property Caption As String
        Public Property Checked As Boolean
        Public Property Visible As Boolean = True
        Friend View As Control
        Private fEnabled As Boolean = True
        Public Property Enabled As Boolean
            Get
                Return fEnabled
            End Get
            Set(value As Boolean)
                fEnabled = value
                If View IsNot Nothing Then View.Enabled = value
            End Set
        End Property
        Public Property Style As ButtonStyle
        Public Property ToolTip As String
        Public Property Tag As Object
        Public Property GroupIndex As Integer = -1
        Public Property UseCaption As Boolean = True
        Public Property ImageOptions As WindowsUIButtonImageOptions
    End Class

    Public Class WindowsUIButton
        Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton

        Public Sub New()
        End Sub

        Public Sub New(caption As String, checked As Boolean?, imageOptions As WindowsUIButtonImageOptions, style As ButtonStyle, toolTip As String, groupIndex As Integer, enabled As Boolean, superTip As Object, visible As Boolean, isSeparator As Boolean, useCaption As Boolean, tag As Object, visibleIndex As Integer, isLeft As Boolean)
            ' superTip, isSeparator, visibleIndex and isLeft are dropped, so a separator becomes
            ' an ordinary button and buttons keep list order; DevExpress shows the super tip,
            ' draws separators and places buttons by side and visible index.
            With Properties
                .Caption = caption : .Checked = checked.GetValueOrDefault() : .ImageOptions = imageOptions : .Style = style : .ToolTip = toolTip
                .GroupIndex = groupIndex : .Enabled = enabled : .Visible = visible : .UseCaption = useCaption : .Tag = tag
            End With
        End Sub

        Public ReadOnly Property Properties As New WindowsUIButtonProperties

        Public Property Caption As String Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Caption
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property

        Public Property Tag As Object Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Tag
            Get
                Return Properties.Tag
            End Get
            Set(value As Object)
                Properties.Tag = value
            End Set
        End Property

        Public Property Enabled As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Enabled
            Get
                Return Properties.Enabled
            End Get
            Set(value As Boolean)
                Properties.Enabled = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return Properties.Checked
            End Get
            Set(value As Boolean)
                Properties.Checked = value
            End Set
        End Property

        Public Property Visible As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Visible
            Get
                Return Properties.Visible
            End Get
            Set(value As Boolean)
                Properties.Visible = value
            End Set
        End Property
    End Class

    Public Class ButtonCollection
        Inherits List(Of Object)
        Friend Owner As WindowsUIButtonPanel
        Default Public Overloads ReadOnly Property Item(caption As String) As WindowsUIButton
            Get
                Return OfType(Of WindowsUIButton)().FirstOrDefault(Function(b) b.Caption = caption)
            End Get
        End Property
        ''' <summary>
        ''' Only this call rebuilds the shown buttons; the inherited Add, Insert and Remove change
        ''' the list without touching the panel, unlike DevExpress, whose panel follows every change
        ''' to its Buttons.
        ''' </summary>
        Public Shadows Sub AddRange(buttons As IEnumerable(Of Object))
            MyBase.AddRange(buttons)
            Owner?.RebuildButtons()
        End Sub
    End Class

    ''' <summary>A row (or column) of push and check buttons.</summary>
    Public Class WindowsUIButtonPanel
        Inherits FlowLayoutPanel

        Public Sub New()
            Buttons = New ButtonCollection With {.Owner = Me}
        End Sub

        Public Event ButtonClick As ButtonEventHandler
        Public Event ButtonChecked As ButtonEventHandler
        Public Event ButtonUnchecked As ButtonEventHandler

        Public ReadOnly Property Buttons As ButtonCollection
        ''' <summary>
        ''' Stored but not applied; DevExpress uses it as the gap between buttons, while here the
        ''' spacing comes from each button's default margin.
        ''' </summary>
        Public Property ButtonInterval As Integer
        Public Property UseButtonBackgroundImages As Boolean

        Private fOrientation As Orientation = Orientation.Horizontal
        Public Property Orientation As Orientation
            Get
                Return fOrientation
            End Get
            Set(value As Orientation)
                fOrientation = value
                FlowDirection = If(value = Orientation.Vertical, FlowDirection.TopDown, FlowDirection.LeftToRight)
                WrapContents = False
            End Set
        End Property

        Friend Sub RebuildButtons()
            Controls.Clear()
            For Each b In Buttons.OfType(Of WindowsUIButton)()
                Dim p = b.Properties
                If Not p.Visible Then Continue For
                Dim img = p.ImageOptions?.Image
                If img Is Nothing AndAlso p.ImageOptions?.SvgImage IsNot Nothing Then img = p.ImageOptions.SvgImage.Render(If(p.ImageOptions.SvgImageSize.IsEmpty, New Size(16, 16), p.ImageOptions.SvgImageSize))
                Dim c As ButtonBase
                If p.Style = ButtonStyle.CheckButton Then
                    c = New CheckBox With {.Appearance = Appearance.Button, .Checked = p.Checked}
                Else
                    c = New Button()
                End If
                c.Text = If(p.UseCaption OrElse img Is Nothing, p.Caption, "")
                c.Image = img
                c.TextImageRelation = TextImageRelation.ImageAboveText
                c.Enabled = p.Enabled
                p.View = c
                c.AutoSize = True
                Dim btn = b
                AddHandler c.Click, Sub()
                                        If TypeOf c Is CheckBox Then
                                            btn.Properties.Checked = DirectCast(c, CheckBox).Checked
                                            If btn.Properties.Checked Then RaiseEvent ButtonChecked(Me, New ButtonEventArgs(btn)) Else RaiseEvent ButtonUnchecked(Me, New ButtonEventArgs(btn))
                                        End If
                                        RaiseEvent ButtonClick(Me, New ButtonEventArgs(btn))
                                    End Sub
                Controls.Add(c)
            Next
        End Sub
    End Class

    ''' <summary>Keeps the documents of an MDI parent; each MDI child becomes a document of its view.</summary>
    Public Class DocumentManager
        Inherits Component
        Implements ISupportInitialize

        Private Shared ReadOnly fManagers As New List(Of DocumentManager)
        Private fView As BaseView
        Private fMdiParent As Form

        Public Sub New()
            fManagers.Add(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        ''' <summary>
        ''' Stored only and never used to host anything; DevExpress shows the view's documents
        ''' inside this control when no MDI parent is set.
        ''' </summary>
        Public Property ContainerControl As Control
        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        Public Property View As BaseView
            Get
                Return fView
            End Get
            Set(value As BaseView)
                fView = value
                If value IsNot Nothing Then
                    value.Manager = Me
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                End If
            End Set
        End Property

        Public Property MdiParent As Form
            Get
                Return fMdiParent
            End Get
            Set(value As Form)
                If fMdiParent IsNot Nothing Then RemoveHandler fMdiParent.MdiChildActivate, AddressOf ChildActivated
                fMdiParent = value
                If value IsNot Nothing Then AddHandler value.MdiChildActivate, AddressOf ChildActivated
            End Set
        End Property

        Private Sub ChildActivated(sender As Object, e As EventArgs)
            Dim child = fMdiParent?.ActiveMdiChild
            If child Is Nothing OrElse fView Is Nothing OrElse GetDocument(child) IsNot Nothing Then Return
            fView.AddDocument(child)
            AddHandler child.FormClosed, Sub()
                                             Dim d = GetDocument(child)
                                             If d IsNot Nothing Then fView.RemoveDocument(d)
                                         End Sub
        End Sub

        ''' <summary>The manager whose documents or MDI parent hold the control.</summary>
        Public Shared Function FromControl(control As Control) As DocumentManager
            If control Is Nothing Then Return Nothing
            For Each m In fManagers.ToArray()
                If m.GetDocument(control) IsNot Nothing Then Return m
            Next
            Dim f = TryCast(control, Form)
            If f?.MdiParent IsNot Nothing Then Return fManagers.FirstOrDefault(Function(m) m.MdiParent Is f.MdiParent)
            Return Nothing
        End Function

        Public Function GetDocument(control As Control) As BaseDocument
            For Each v In ViewCollection
                Dim d = v.Documents.FirstOrDefault(Function(x) x.Control Is control)
                If d IsNot Nothing Then Return d
            Next
            Return Nothing
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            fManagers.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views

    Public Enum DockingViewStyle
        Classic = 0
        Light = 1
    End Enum

    Public Class BaseDocument
        Inherits Component
        Public Property Caption As String
        Public Property Control As Control
        Public Property ControlName As String
        Public Property ControlTypeName As String
        Public Property Tag As Object
        Public Property Image As Image
        Public ReadOnly Property Form As Form
            Get
                Return TryCast(Control, Form)
            End Get
        End Property
        Public Property Properties As Object
    End Class

    Public Class BaseDocumentCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseDocument)
    End Class

    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private fLock As Integer

        Public Property Manager As DocumentManager
        Public ReadOnly Property Documents As New BaseDocumentCollection

        Public Event DocumentAdded As EventHandler
        Public Event DocumentRemoved As EventHandler

        Protected MustOverride Function CreateDocument(control As Control) As BaseDocument

        Public Function AddDocument(control As Control) As BaseDocument
            Dim d = CreateDocument(control)
            d.Control = control
            d.Caption = control?.Text
            d.ControlName = control?.Name
            d.ControlTypeName = control?.GetType().FullName
            Documents.Add(d)
            OnDocumentAdded(d)
            RaiseEvent DocumentAdded(Me, EventArgs.Empty)
            Return d
        End Function

        Public Function AddDocument(caption As String, controlName As String) As BaseDocument
            Dim d = CreateDocument(Nothing)
            d.Caption = caption
            d.ControlName = controlName
            Documents.Add(d)
            OnDocumentAdded(d)
            RaiseEvent DocumentAdded(Me, EventArgs.Empty)
            Return d
        End Function

        Public Sub RemoveDocument(document As BaseDocument)
            Documents.Remove(document)
            OnDocumentRemoved(document)
            RaiseEvent DocumentRemoved(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnDocumentAdded(d As BaseDocument)
        End Sub

        Protected Overridable Sub OnDocumentRemoved(d As BaseDocument)
        End Sub

        ''' <summary>
        ''' Only counts nesting, and nothing reads the count; DevExpress holds back the view's
        ''' layout and redraw until the matching EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
            fLock += 1
        End Sub

        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
        End Sub

        ''' <summary>Writes the documents (caption, control name and type) in order, in this stand-in's own XML.</summary>
        Public Sub SaveLayoutToStream(stream As Stream, Optional saveControlState As Boolean = False)
            Dim x As New XElement("View", Documents.Select(Function(d) New XElement("Document", New XAttribute("Caption", If(d.Caption, "")),
                New XAttribute("ControlName", If(d.ControlName, "")), New XAttribute("ControlTypeName", If(d.ControlTypeName, "")))))
            x.Save(stream)
        End Sub

        ''' <summary>Puts the documents in the saved order; a layout in another format is ignored.</summary>
        Public Sub RestoreLayoutFromStream(stream As Stream, Optional restoreControlState As Boolean = False)
            Dim x As XElement
            Try
                x = XElement.Load(stream)
            Catch ex As Exception
                Return
            End Try
            Dim order = x.Elements("Document").Select(Function(e) CStr(e.@ControlName)).ToList()
            Dim sorted = Documents.OrderBy(Function(d)
                                               Dim i = order.IndexOf(d.ControlName)
                                               Return If(i < 0, Integer.MaxValue, i)
                                           End Function).ToList()
            Documents.Clear()
            For Each d In sorted
                Documents.Add(d)
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Tabbed

    Public Class DocumentGroup
        Public ReadOnly Property Items As New List(Of Document)
    End Class

    Public Class Document
        Inherits BaseDocument
        Public Property Parent As DocumentGroup
    End Class

    ''' <summary>Keeps its documents in one group, in the order they open.</summary>
    Public Class TabbedView
        Inherits BaseView

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property DocumentGroups As New List(Of DocumentGroup) From {New DocumentGroup}

        Protected Overrides Function CreateDocument(control As Control) As BaseDocument
            Return New Document
        End Function

        Protected Overrides Sub OnDocumentAdded(d As BaseDocument)
            Dim doc = DirectCast(d, Document)
            doc.Parent = DocumentGroups(0)
            doc.Parent.Items.Add(doc)
        End Sub

        Protected Overrides Sub OnDocumentRemoved(d As BaseDocument)
            Dim doc = DirectCast(d, Document)
            doc.Parent?.Items.Remove(doc)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Widget

    Public Class Document
        Inherits BaseDocument
    End Class

    Public Class WidgetView
        Inherits BaseView

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Protected Overrides Function CreateDocument(control As Control) As BaseDocument
            Return New Document
        End Function
    End Class

End Namespace
