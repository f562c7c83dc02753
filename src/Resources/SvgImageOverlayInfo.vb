' Describes an SVG overlay (image, type, alignment, scale and visibility) and reports each change
' through INotifyPropertyChanged. Choosing any type other than Other loads the matching image from
' ImageHelper, while Other keeps whatever image was supplied. SvgImageOverlayInfoCollection stores
' overlays by Key and subscribes to each added item. It raises ListChanged on add, on remove and
' on a Visible change, and BeginUpdate with EndUpdate folds several such changes into a single
' ListChanged.
Imports DevExpress.Utils.Svg
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports Belnorex.Extensions

Namespace Resources


    Public Class SvgImageOverlayInfo
        Implements INotifyPropertyChanged
#Region "Private Fields"
        Private fAlignment As ContentAlignment
        Private fKey As String
        Private fOverlayImage As SvgImage
        Private fOverlayType As OverlayTypeEnum
        Private fScale As Double
        Private fVisible As Boolean
#End Region

#Region "Public Events"
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Constructors without a key give each instance a fresh GUID key, so such overlays do not
        ''' share keys with one another.
        ''' </summary>
        Public Sub New(img As SvgImage, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55)
            Me.New(Guid.NewGuid().ToString(), img, alignment, scale)
        End Sub

        Public Sub New(overlayType As OverlayTypeEnum, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55)
            Me.New(Guid.NewGuid().ToString(), overlayType, alignment, scale)
        End Sub

        ''' <summary>
        ''' Key is read-only and so is set through its field; the other values go through their
        ''' setters, which raise PropertyChanged before anyone can be subscribed. The defaults are
        ''' BottomRight, scale 0.55 and visible.
        ''' </summary>
        Public Sub New(key As String, img As SvgImage, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55)
            ' Other marks a caller-supplied image, so the type setter does not replace it with a
            ' built-in one.
            OverlayType = OverlayTypeEnum.Other
            OverlayImage = img
            Me.fKey = key
            Me.Alignment = alignment
            Me.Scale = scale
            Me.Visible = True
        End Sub

        Public Sub New(key As String, overlayType As OverlayTypeEnum, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55)
            ' The setter loads the built-in image for this type, but only when the value differs
            ' from the field's current value.
            Me.OverlayType = overlayType
            Me.fKey = key
            Me.Alignment = alignment
            Me.Scale = scale
            Me.Visible = True
        End Sub
#End Region

#Region "Public properties"
        Public Property Alignment As ContentAlignment
            Get
                Return fAlignment
            End Get
            Set(value As ContentAlignment)
                ' Assigns and notifies only on a real change; Scale, Visible and OverlayType
                ' follow the same pattern.
                If fAlignment <> value Then
                    fAlignment = value
                    OnChanged()
                End If
            End Set
        End Property

        Public ReadOnly Property Key As String
            Get
                Return fKey
            End Get
        End Property

        Public Property OverlayImage As SvgImage
            Get
                Return fOverlayImage
            End Get
            Set(value As SvgImage)
                ' Unlike the other setters, Nothing on either side always counts as a change, so
                ' assigning Nothing over Nothing still raises PropertyChanged.
                If fOverlayImage Is Nothing OrElse value Is Nothing OrElse Not fOverlayImage.Equals(value) Then
                    fOverlayImage = value
                    OnChanged()
                End If
            End Set
        End Property

        Public Property OverlayType As OverlayTypeEnum
            Get
                Return fOverlayType
            End Get
            Set(value As OverlayTypeEnum)
                If fOverlayType <> value Then
                    fOverlayType = value
                    ' The image is loaded through the OverlayImage setter, so one OverlayType
                    ' change raises PropertyChanged for OverlayImage first and then for
                    ' OverlayType. Switching to Other leaves the current image in place.
                    If value <> OverlayTypeEnum.Other Then OverlayImage = ImageHelper.GetOverlayImage(value)
                    OnChanged()

                End If
            End Set
        End Property

        Public Property Scale As Double
            Get
                Return fScale
            End Get
            Set(value As Double)
                ' Exact floating-point comparison: a computed value that differs from 0.55 only in
                ' its last bit still counts as a change.
                If fScale <> value Then
                    fScale = value
                    OnChanged()
                End If
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                If fVisible <> value Then
                    fVisible = value
                    OnChanged()
                End If
            End Set
        End Property
#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Key and Visible are ignored. OverlayImage may be Nothing on either instance; two
        ''' missing images compare as equal.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            ' Nothing and objects of any other type compare unequal.
            If Not TypeOf obj Is SvgImageOverlayInfo Then Return False
            Dim info = CType(obj, SvgImageOverlayInfo)
            ' Scale is compared exactly, not within a tolerance.
            Return Me.Alignment = info.Alignment AndAlso Me.Scale = info.Scale AndAlso Me.OverlayType = info.OverlayType AndAlso Object.Equals(Me.OverlayImage, info.OverlayImage)
        End Function

        Public Overrides Function ToString() As String
            ' The fields are joined with no separator. Unlike Equals, this includes Key and
            ' Visible, so two equal overlays give different strings; a missing image contributes
            ' an empty segment.
            Return String.Format("{0}{1}{2}{3}{4}{5}", fOverlayImage?.ToString.ToMD5Hash, Key, fScale.ToString, fVisible.ToString, fOverlayType.ToString, fAlignment.ToString)
        End Function
#End Region

#Region "Private methods"
        ''' <summary>
        ''' CallerMemberName supplies the calling property's name, such as Visible, which the
        ''' collection matches as a string.
        ''' </summary>
        Private Sub OnChanged(<CallerMemberName> Optional propertyName As String = "")
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' A dictionary keyed by SvgImageOverlayInfo.Key. Add and Remove are Shadows, so calls made
    ''' through a Dictionary-typed reference skip the handler wiring and ListChanged.
    ''' </summary>
    Public Class SvgImageOverlayInfoCollection
        Inherits Dictionary(Of String, SvgImageOverlayInfo)
        ''' <summary>
        ''' Set by BeginUpdate; while it is true, ListChanged is deferred.
        ''' </summary>
        Private SuspendUpdates As Boolean
        ''' <summary>
        ''' Records that a ListChanged was deferred, so that EndUpdate can raise it once.
        ''' </summary>
        Private UpdateOccuredDuringSuspend As Boolean

        Public Shadows Sub Add(info As SvgImageOverlayInfo)
            ' A duplicate key is ignored silently, leaving the first instance and its subscription
            ' in place.
            If Not ContainsKey(info.Key) Then
                MyBase.Add(info.Key, info)
                AddHandler info.PropertyChanged, AddressOf info_PropertyChanged
                OnListChanged()
            End If
        End Sub

        ''' <summary>
        ''' Calls are not counted: a single EndUpdate ends the suspension however many BeginUpdate
        ''' calls came before it.
        ''' </summary>
        Public Sub BeginUpdate()
            SuspendUpdates = True
        End Sub

        ''' <summary>
        ''' Matches by value through SvgImageOverlayInfo.Equals and ignores keys, so it can report
        ''' an overlay whose own key is not in the dictionary.
        ''' </summary>
        Public Shadows Function Contains(info As SvgImageOverlayInfo) As Boolean
            For Each i In Values
                If i.Equals(info) Then Return True
            Next
            Return False
        End Function

        Public Sub EndUpdate()
            SuspendUpdates = False
            ' Three changes while suspended produce one ListChanged here, and none produce none.
            If UpdateOccuredDuringSuspend Then
                OnListChanged()
            End If
        End Sub

        Public Shadows Function [Get](key As String) As SvgImageOverlayInfo

            ' A missing key gives Nothing instead of the KeyNotFoundException the indexer throws.
            Return If(ContainsKey(key), Me.Item(key), Nothing)

        End Function

        ''' <summary>
        ''' An existing entry is returned unchanged even if its type, alignment or scale differ from
        ''' the arguments. With no As clause the function returns Object, so callers must cast.
        ''' </summary>
        Public Function GetOrNew(key As String, overlayType As OverlayTypeEnum, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55)
            Dim info = [Get](key)
            If info Is Nothing Then
                info = New SvgImageOverlayInfo(key, overlayType, alignment, scale)
                Me.Add(info)
            End If

            Return info
        End Function

        Public Function GetOrNew(key As String, overlayImage As SvgImage, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55)
            Dim info = [Get](key)
            If info Is Nothing Then
                info = New SvgImageOverlayInfo(key, overlayImage, alignment, scale)
                Me.Add(info)
            End If

            Return info
        End Function

        Public Shadows Sub Remove(info As SvgImageOverlayInfo)
            ' Removal goes by key.
            If ContainsKey(info.Key) Then
                MyBase.Remove(info.Key)
                RemoveHandler info.PropertyChanged, AddressOf info_PropertyChanged
                OnListChanged()
            End If
        End Sub

        Private Sub info_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            ' Only Visible changes reach the list; changes to alignment, scale, image or type are
            ' not forwarded.
            If e.PropertyName = "Visible" Then
                OnListChanged()
            End If
        End Sub

        Private Sub OnListChanged()
            If SuspendUpdates Then
                UpdateOccuredDuringSuspend = True
            Else
                RaiseEvent ListChanged(Me, New EventArgs)
                ' Clearing the flag after raising keeps a later EndUpdate from raising again for
                ' changes already reported.
                UpdateOccuredDuringSuspend = False
            End If
        End Sub

        Public Event ListChanged As EventHandler
    End Class
End Namespace
