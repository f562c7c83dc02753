' Abstract base for the host's form management. Subclasses supply the open-form list, the actual
' opening of forms and reports, type lookups, error reporting and server clients, and this class
' builds lookup, activation and creation helpers on top of them. Lookups walk OpenForms and return
' the first match. The generic OpenForm reuses a matching open form when a single instance is
' wanted, otherwise creates one by reflection and hands it to the abstract OpenForm. Nested detail
' forms get their object from a nested unit of work and are attached to a parent form.
Imports Belnorex.Communication
Imports Belnorex.Communication.Entities
Imports Belnorex.Communication.Services
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports System.Threading
Imports Belnorex.xUi.Chat

Namespace xUi
Partial Public MustInherit Class FormHandlerBase

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Captured once when the handler is constructed, so it is the context of the constructing
    ''' thread and may be Nothing if that thread had none.
    ''' </summary>
    Public ReadOnly Property SyncContext As SynchronizationContext = SynchronizationContext.Current
    Private fChat As Chat.IChatController
    Private fMap As IMappingController
    Public ReadOnly Property Chat As IChatController
        Get
            Return fChat
        End Get
    End Property

    Public ReadOnly Property Map As IMappingController
        Get
            Return fMap
        End Get
    End Property

    Public Sub SetChat(Chat As IChatController)
        fChat = Chat
    End Sub

    Public Sub SetMap(Map As IMappingController)
        fMap = Map
    End Sub

    Public Enum OpenFormType
        Normal
        Popup
        Modal
    End Enum

    ''' <summary>
    ''' Source for every lookup below; its order decides which form is returned when several match.
    ''' </summary>
    Public MustOverride ReadOnly Property OpenForms As IEnumerable(Of Form)
    Public MustOverride Function GetTBSPTServer() As IBmsClientTbspt
    ''' <summary>
    ''' Has the current form and any forms needed to open this new form, if not - shows standard error
    ''' </summary>
    ''' <param name="Form"></param>
    ''' <param name="OpenMode"></param>
    Public MustOverride Sub OpenForm(Form As Form, OpenMode As OpenFormType)

    Public MustOverride Sub OpenReport(Report As Data.Objects.ReportInfo, Criteria As DevExpress.Data.Filtering.CriteriaOperator)

    Public MustOverride Function GetAssociatedDetailForm(OpenType As Type) As Type

    Public MustOverride Function GetAssociatedMonitorForm(DataType As Type) As Type

    Public MustOverride Sub ErrorOccured(Message As String, Ex As Exception)

    Public MustOverride Function GetFileServer() As IBmsClientIo

    ''' <summary>
    ''' Returns the form it activated, or Nothing when given Nothing, so it can wrap a lookup result
    ''' directly.
    ''' </summary>
    Public Function ActivateForm(Form As Form) As Form
        If Form IsNot Nothing Then
            Form.Activate()
            Form.Focus()
            Return Form
        End If
        Return Nothing
    End Function

    Public Function ActivateForm(CriteriaExpression As Func(Of Form, Boolean)) As Form
        Return ActivateForm(FindForm(CriteriaExpression))
    End Function

    Public Function FindDetailForm(Of DetailType As BaseObject)(ID As Object) As Form
        Return FindDetailForm(GetType(DetailType), ID)
    End Function

    ''' <summary>
    ''' Matches only forms implementing IDetailForm whose item type is exactly DetailType, so a
    ''' subclass type does not match, and whose id matches ID.
    ''' </summary>
    Public Function FindDetailForm(DetailType As Type, ID As Object) As Form
        Return FindForm(Function(form)
                            Dim Detail = TryCast(form, IDetailForm)
                            If Detail IsNot Nothing Then
                                If Detail.DetailItemType Is DetailType AndAlso
                                   Core.MatchId(Detail.GetId, ID) Then
                                    Return True
                                End If
                            End If
                            Return False
                        End Function)
    End Function

    ''' <summary>
    ''' Returns the first open form, in OpenForms order, for which the criteria is true; a Nothing
    ''' criteria matches no form.
    ''' </summary>
    Public Function FindForm(CriteriaExpression As Func(Of Form, Boolean)) As Form
        For Each Frm In OpenForms
            If CriteriaExpression IsNot Nothing AndAlso CriteriaExpression(Frm) Then
                Return Frm
            End If
        Next
        Return Nothing
    End Function

    Public RecentItemHandlers As New Dictionary(Of Type, RecentItemHandler)

    ''' <summary>
    ''' Does nothing here; subclasses that show a map override it.
    ''' </summary>
    Public Overridable Sub EnsureMapVisible()
    End Sub

    ''' <summary>
    ''' These generic overloads only turn the type parameter into a Type and forward the remaining
    ''' arguments.
    ''' </summary>
    Public Function OpenDetailForm(Of TObject As BaseObject)() As Form
        Return OpenDetailForm(GetType(TObject), Nothing)
    End Function

    Public Function OpenDetailForm(Of TObject As BaseObject)(OpenActions As Actions.FormActionCollection) As Form
        Return OpenDetailForm(GetType(TObject), OpenActions)
    End Function

    Public Function OpenDetailForm(Of TObject As BaseObject)(Obj As TObject, Optional OpenActions As Actions.FormActionCollection = Nothing) As Form
        Return OpenDetailForm(GetType(TObject), Obj, OpenActions)
    End Function
    Public Function OpenDetailForm(Of TObject As BaseObject)(ID As Integer, Optional OpenActions As Actions.FormActionCollection = Nothing) As Form
        Return OpenDetailForm(GetType(TObject), ID, OpenActions)
    End Function

    Public Function OpenDetailForm(Of TObject As BaseObject)(Code As String, Optional OpenActions As Actions.FormActionCollection = Nothing) As Form
        Return OpenDetailForm(GetType(TObject), Code, OpenActions)
    End Function

    Public Function OpenDetailForm(Of TObject As BaseObject)(Guid As Guid, Optional OpenActions As Actions.FormActionCollection = Nothing) As Form
        Return OpenDetailForm(GetType(TObject), Guid, OpenActions)
    End Function

    Public Function OpenDetailForm(DetailType As Type, OpenActions As Actions.FormActionCollection) As Form
        Return OpenDetailForm(DetailType, Nothing, OpenActions)
    End Function

    Public Function OpenForm(Of TForm As Form)(SingleInstance As Boolean) As TForm
        Return OpenForm(Of TForm)(SingleInstance, Nothing, OpenFormType.Normal)
    End Function

    ''' <summary>
    ''' With SingleInstance, an open form of TForm or a subclass that passes the optional criteria
    ''' is activated and returned instead of creating a new one. Creation or opening failures are
    ''' reported through ErrorOccured and yield Nothing.
    ''' </summary>
    Public Function OpenForm(Of TForm As Form)(SingleInstance As Boolean, CriteriaExpression As Func(Of TForm, Boolean), OpenMode As OpenFormType, ParamArray ConstructorArgs As Object()) As TForm
        Dim fr As Form = Nothing
        If SingleInstance Then
            ' check existing
            fr = ActivateForm(FindForm(Function(form)
                                           If TypeOf form Is TForm Then
                                               If CriteriaExpression IsNot Nothing Then
                                                   Return CriteriaExpression(DirectCast(form, TForm))
                                               Else
                                                   Return True
                                               End If
                                           Else
                                               Return False
                                           End If
                                       End Function))
            If fr IsNot Nothing Then Return DirectCast(fr, TForm)
        End If
        ' When the caller gives no constructor arguments, VB passes an empty array rather than
        ' Nothing, so the first branch runs and the parameterless constructor is used; the second
        ' branch is reached only when Nothing is passed explicitly.
        Try
            ' Create new form
            If ConstructorArgs IsNot Nothing Then
                fr = DirectCast(Activator.CreateInstance(GetType(TForm), ConstructorArgs), Form)
            Else
                fr = DirectCast(Activator.CreateInstance(GetType(TForm)), Form)
            End If
            ' The form reaches the subclass only after construction succeeded; an exception thrown
            ' while opening is caught below as well.
            OpenForm(fr, OpenMode)
            Return DirectCast(fr, TForm)
        Catch ex As Exception
            ErrorOccured($"Couldn't create new {GetType(TForm).Name}, please try again{Environment.NewLine}{Environment.NewLine}{ex.ToSummaryMessage}", ex)
            Return Nothing
        End Try

    End Function

    Public Sub OpenMonitor(Of DataType)()
        OpenMonitor(GetType(DataType))
    End Sub

    ''' <summary>
    ''' The detail form class comes from GetAssociatedDetailForm and is built with the nested copy
    ''' of the item as its only argument, so edits stay in the nested unit of work until it is
    ''' committed into the item's session.
    ''' </summary>
    Public Function OpenNestedDetailForm(DetailItem As BaseObject, ParentForm As BaseForm) As Form
        If DetailItem Is Nothing Then Return Nothing
        ' Get new nested objects and set them to the new form
        Dim ChildForm As Form = Activator.CreateInstance(GetAssociatedDetailForm(DetailItem.GetType), {DetailItem.Session.BeginNestedUnitOfWork.GetNestedObject(Of BaseObject)(DetailItem)})

        OpenForm(ChildForm, OpenFormType.Normal)

        ' The parent is optional; without one the child form is opened but not registered with any
        ' form.
        If ParentForm IsNot Nothing Then
            ParentForm.AddChildForm(ChildForm)
        End If

        Return ChildForm
    End Function

    Public Function OpenNestedDetailForm(DetailType As Type, Session As Data.IBelnorexSession, ParentForm As BaseForm) As Form
        ' Here a new object of DetailType is created with the nested unit of work as its
        ' constructor argument, then wrapped in the associated detail form as above.
        Dim ChildForm As Form = Activator.CreateInstance(GetAssociatedDetailForm(DetailType), {Activator.CreateInstance(DetailType, Session.This.BeginNestedUnitOfWork)})
        OpenForm(ChildForm, OpenFormType.Normal)
        If ParentForm IsNot Nothing Then
            ParentForm.AddChildForm(ChildForm)
        End If
        Return ChildForm
    End Function

End Class
End Namespace
