' Stand-in for DevExpress.XtraPrinting export options (what the grid's ExportToXxx methods read).
Namespace DevExpress.XtraPrinting

    Public Enum TextExportMode
        Value
        Text
    End Enum

    Public MustInherit Class ExportOptionsBase
    End Class

    Public Class TextExportOptions
        Inherits ExportOptionsBase
        Public Sub New()
        End Sub
        Public Sub New(separator As String)
            Me.Separator = separator
        End Sub
        Public Sub New(separator As String, encoding As Text.Encoding)
            Me.Separator = separator
            Me.Encoding = encoding
        End Sub
        Public Property Separator As String = vbTab
        Public Property Encoding As Text.Encoding = Text.Encoding.UTF8
        Public Property QuoteStringsWithSeparators As Boolean = True
        Public Property TextExportMode As TextExportMode = TextExportMode.Text
    End Class

    Public Class CsvExportOptions
        Inherits TextExportOptions
        Public Sub New()
            MyBase.New(",")
        End Sub
        Public Sub New(separator As String, encoding As Text.Encoding)
            MyBase.New(separator, encoding)
        End Sub
    End Class

    Public Class HtmlExportOptions
        Inherits ExportOptionsBase
        Public Property AllowURLsWithJSContent As Boolean
        Public Property EmbedImagesInHTML As Boolean
        Public Property InlineCss As Boolean
        Public Property TableLayout As Boolean = True
        Public Property Title As String = "Document"
        Public Property CharacterSet As String = "utf-8"
    End Class

    Public Class XlsExportOptionsBase
        Inherits ExportOptionsBase
        Public Sub New()
        End Sub
        Public Sub New(textExportMode As TextExportMode)
            Me.TextExportMode = textExportMode
        End Sub
        Public Property TextExportMode As TextExportMode = TextExportMode.Value
        Public Property SheetName As String = "Sheet"
        Public Property ShowGridLines As Boolean = True
    End Class

    Public Class XlsExportOptions
        Inherits XlsExportOptionsBase
        Public Sub New()
        End Sub
        Public Sub New(textExportMode As TextExportMode)
            MyBase.New(textExportMode)
        End Sub
    End Class

    Public Class XlsxExportOptions
        Inherits XlsExportOptionsBase
        Public Sub New()
        End Sub
        Public Sub New(textExportMode As TextExportMode)
            MyBase.New(textExportMode)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraPrinting.Native

    Public Module PSNativeMethods
        Public Function IsIntegerType(t As Type) As Boolean
            t = If(Nullable.GetUnderlyingType(t), t)
            Return t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Byte) OrElse t Is GetType(SByte) OrElse t Is GetType(UInteger) OrElse t Is GetType(ULong) OrElse t Is GetType(UShort)
        End Function

        Public Function IsFloatType(t As Type) As Boolean
            t = If(Nullable.GetUnderlyingType(t), t)
            Return t Is GetType(Single) OrElse t Is GetType(Double) OrElse t Is GetType(Decimal)
        End Function
    End Module

End Namespace
