' Stand-in for DevExpress.XtraEditors.DXErrorProvider: an ErrorProvider that remembers which controls have errors.
Namespace DevExpress.XtraEditors.DXErrorProvider

    Public Enum ErrorType
        None = 0
        [Default]
        Information
        Warning
        Critical
        User1
    End Enum

    Public Class ErrorInfo
        Public Sub New()
        End Sub
        Public Sub New(errorText As String, errorType As ErrorType)
            Me.ErrorText = errorText : Me.ErrorType = errorType
        End Sub
        Public Property ErrorText As String
        Public Property ErrorType As ErrorType
    End Class

    ''' <summary>An object that reports errors of its properties (read by DXErrorProvider for the controls bound to it).</summary>
    Public Interface IDXDataErrorInfo
        Sub GetPropertyError(propertyName As String, info As ErrorInfo)
        Sub GetError(info As ErrorInfo)
    End Interface

    ''' <summary>Shows an error icon beside controls; HasErrors says whether any is set.</summary>
    Public Class DXErrorProvider
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly fProvider As New ErrorProvider With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}
        Private ReadOnly fErrors As New Dictionary(Of Control, ErrorInfo)

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public Sub New(parentControl As ContainerControl)
            ContainerControl = parentControl
        End Sub

        Public Property ContainerControl As ContainerControl
            Get
                Return fProvider.ContainerControl
            End Get
            Set(value As ContainerControl)
                fProvider.ContainerControl = value
            End Set
        End Property

        Private fDataSource As Object

        ''' <summary>The object whose errors (IDXDataErrorInfo, else IDataErrorInfo) are shown beside the controls bound to it.</summary>
        Public Property DataSource As Object
            Get
                Return fDataSource
            End Get
            Set(value As Object)
                If TypeOf fDataSource Is INotifyPropertyChanged Then RemoveHandler DirectCast(fDataSource, INotifyPropertyChanged).PropertyChanged, AddressOf Source_PropertyChanged
                fDataSource = value
                If TypeOf value Is IDXDataErrorInfo Then
                    If TypeOf value Is INotifyPropertyChanged Then AddHandler DirectCast(value, INotifyPropertyChanged).PropertyChanged, AddressOf Source_PropertyChanged
                    RefreshErrors()
                Else
                    ClearErrors()
                    Try
                        fProvider.DataSource = value
                    Catch ex As ArgumentException
                    End Try
                End If
            End Set
        End Property

        Private Sub Source_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            RefreshErrors()
        End Sub

        ''' <summary>Sets the error of every control bound to DataSource from its IDXDataErrorInfo.</summary>
        Public Sub RefreshErrors()
            Dim src = TryCast(fDataSource, IDXDataErrorInfo)
            If src Is Nothing OrElse ContainerControl Is Nothing Then Return
            For Each c In AllControls(ContainerControl)
                For Each b As Binding In c.DataBindings
                    If b.DataSource IsNot fDataSource Then Continue For
                    Dim member = b.BindingMemberInfo.BindingField.Replace("!Key", "").TrimEnd("!"c)
                    Dim info As New ErrorInfo
                    src.GetPropertyError(member, info)
                    SetError(c, info.ErrorText, info.ErrorType)
                Next
            Next
        End Sub

        Private Shared Iterator Function AllControls(root As Control) As IEnumerable(Of Control)
            For Each c As Control In root.Controls
                Yield c
                For Each d In AllControls(c) : Yield d : Next
            Next
        End Function

        Public Property DataMember As String
            Get
                Return fProvider.DataMember
            End Get
            Set(value As String)
                fProvider.DataMember = value
            End Set
        End Property

        Public Sub SetError(control As Control, errorText As String)
            SetError(control, errorText, ErrorType.Default)
        End Sub

        Public Sub SetError(control As Control, errorText As String, errorType As ErrorType)
            If control Is Nothing Then Return
            ' Mono adds an icon window to the control's parent on its first SetError, which a
            ' TableLayoutPanel lays out as a cell; a control without an error gets none.
            If String.IsNullOrEmpty(errorText) Then
                If Not fErrors.Remove(control) Then Return
            Else
                ' Only the text reaches the WinForms ErrorProvider, so errorType is merely stored
                ' and every error shows the same icon in this stub, unlike DevExpress, which picks
                ' a different icon for Information, Warning and Critical errors.
                fErrors(control) = New ErrorInfo(errorText, errorType)
                ' Left of the control, beside its label: a layout fills editors to its right edge, which clips an icon there.
                fProvider.SetIconAlignment(control, ErrorIconAlignment.MiddleLeft)
            End If
            fProvider.SetError(control, If(errorText, String.Empty))
        End Sub

        Public Function GetError(control As Control) As String
            Dim i As ErrorInfo = Nothing
            Return If(fErrors.TryGetValue(control, i), i.ErrorText, String.Empty)
        End Function

        Public Function GetErrorType(control As Control) As ErrorType
            Dim i As ErrorInfo = Nothing
            Return If(fErrors.TryGetValue(control, i), i.ErrorType, ErrorType.None)
        End Function

        Public Sub ClearErrors()
            For Each c In fErrors.Keys.ToList() : fProvider.SetError(c, String.Empty) : Next
            fErrors.Clear()
        End Sub

        Public ReadOnly Property HasErrors As Boolean
            Get
                Return fErrors.Count > 0
            End Get
        End Property

        Public Function GetControlsWithError() As IList(Of Control)
            Return fErrors.Keys.ToList()
        End Function

        Public Sub UpdateBinding()
            If TypeOf fDataSource Is IDXDataErrorInfo Then RefreshErrors() Else fProvider.UpdateBinding()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                If TypeOf fDataSource Is INotifyPropertyChanged Then RemoveHandler DirectCast(fDataSource, INotifyPropertyChanged).PropertyChanged, AddressOf Source_PropertyChanged
                fProvider.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
