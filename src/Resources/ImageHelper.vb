Imports DevExpress.Utils.Svg
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Namespace Resources


    ''' <summary>
    ''' Maps data-object types to SVG icons and overlay kinds to SVG glyphs. As a module, its
    ''' functions can be called without qualifying them.
    ''' </summary>
    Public Module ImageHelper

        ''' <summary>
        ''' Forwards GetType(T) with no overlay, so the result is the plain mapped icon or Nothing.
        ''' The BaseObject constraint keeps framework types such as Task out of T, so the Task case
        ''' below can be reached only through the Type overload.
        ''' </summary>
        Public Function GetImageForType(Of T As BaseObject)() As SvgImage
            Return GetImageForType(GetType(T), OverlayTypeEnum.None)
        End Function

        ''' <summary>
        ''' Matching is on the exact type, so subclasses of the listed types fall to Case Else.
        ''' Several payment types share the accounts icon.
        ''' </summary>
        Public Function GetImageForType(DataType As Type, Optional Overlay As OverlayTypeEnum = OverlayTypeEnum.None) As SvgImage
            ' Every branch of the Select, Case Else included, assigns this variable, so it always
            ' holds a value or Nothing before the return.
            Dim _SvgImage As SvgImage
            ' Each case compares Type objects for equality, and the first match wins. Each type
            ' appears once, so the order of the cases does not change the result.
            Select Case DataType
                Case GetType(Sale)
                    _SvgImage = Resources.Images.SaleSvg
                Case GetType(Dealer)
                    _SvgImage = Resources.Images.DealerSvg
                Case GetType(Entity)
                    _SvgImage = Resources.Images.EntitySvg
                Case GetType(DealerGroup)
                    _SvgImage = Resources.Images.DealerGroupSvg
                Case GetType(Data.Objects.User)
                    _SvgImage = Resources.Images.UserSvg
                Case GetType(UserHardware)
                    _SvgImage = Resources.Images.UserHardwareSvg
                ' DealerPayment, SupplierCommissionPayment, SupplierCommissionInvoice and
                ' DealerPaymentRun all resolve to AccountsSvg, so a caller cannot tell them apart
                ' by icon alone.
                Case GetType(DealerPayment)
                    _SvgImage = Resources.Images.AccountsSvg
                Case GetType(SupplierCommissionPayment)
                    _SvgImage = Resources.Images.AccountsSvg
                Case GetType(SupplierCommissionInvoice)
                    _SvgImage = Resources.Images.AccountsSvg
                Case GetType(MobileContract)
                    _SvgImage = Resources.Images.MobileSvg
                Case GetType(Supplier)
                    _SvgImage = Resources.Images.SupplierSvg
                Case GetType(DealerRCTI)
                    _SvgImage = Resources.Images.DealerRCTISvg
                Case GetType(DealerPaymentRun)
                    _SvgImage = Resources.Images.AccountsSvg
                Case GetType(VendorService)
                    _SvgImage = Resources.Images.VendorServiceSvg
                Case GetType(Note)
                    _SvgImage = Resources.Images.NoteSvg
                ' This is the framework Task type, which shares the note icon.
                Case GetType(System.Threading.Tasks.Task)
                    _SvgImage = Resources.Images.NoteSvg
                Case GetType(Attachment)
                    _SvgImage = Resources.Images.AttachmentSvg
                Case GetType(Announcement)
                    _SvgImage = Resources.Images.AnnouncementSvg
                ' Leaving this Nothing is what makes the return below skip AddOverlay entirely.
                Case Else
                    _SvgImage = Nothing
            End Select

            ' Types with no icon return Nothing and get no overlay. Mapped icons get the overlay
            ' at the bottom right at 0.55 scale.
            Return If(_SvgImage IsNot Nothing, _SvgImage.AddOverlay(Overlay, ContentAlignment.BottomRight, 0.55), Nothing)
        End Function

        ''' <summary>
        ''' OverlayTypeEnum.None, Other and any unlisted value all return Nothing.
        ''' </summary>
        Public Function GetOverlayImage(OverlayType As OverlayTypeEnum) As SvgImage
            Dim _SvgImage As SvgImage
            ' The result does not depend on GetImageForType. For example, Lock yields LockSvg and
            ' Edit yields EditSvg.
            Select Case OverlayType
                Case OverlayTypeEnum.Add
                    _SvgImage = Resources.Images.AddSvg
                Case OverlayTypeEnum.Remove
                    _SvgImage = Resources.Images.RemoveSvg
                Case OverlayTypeEnum.Search
                    _SvgImage = Resources.Images.SearchSvg
                Case OverlayTypeEnum.Monitor
                    _SvgImage = Resources.Images.MonitorSvg
                Case OverlayTypeEnum.Edit
                    _SvgImage = Resources.Images.EditSvg
                Case OverlayTypeEnum.Lock
                    _SvgImage = Resources.Images.LockSvg
                Case OverlayTypeEnum.Unlock
                    _SvgImage = Resources.Images.UnlockSvg
                Case Else
                    _SvgImage = Nothing
            End Select
            ' Returns the resource image itself, without the bottom-right placement or 0.55
            ' scaling that GetImageForType applies to its overlays.
            Return _SvgImage
        End Function

    End Module


End Namespace
