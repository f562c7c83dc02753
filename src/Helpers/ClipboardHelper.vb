Imports System.Text

Namespace Helpers
    Public Module ClipboardHelper
        ''' <summary>
        ''' Puts an HTML fragment on the clipboard (as HTML for programs that paste formatting, with
        ''' the plain text given, or the HTML's text, for the rest).
        ''' </summary>
        Public Sub CopyToClipboard(html As String, plainText As String)
            Const header = "Version:0.9" & vbCrLf & "StartHTML:{0:D10}" & vbCrLf & "EndHTML:{1:D10}" & vbCrLf & "StartFragment:{2:D10}" & vbCrLf & "EndFragment:{3:D10}" & vbCrLf
            Dim pre = "<html><body><!--StartFragment-->", post = "<!--EndFragment--></body></html>"
            Dim headerLength = String.Format(header, 0, 0, 0, 0).Length
            Dim startFragment = headerLength + Encoding.UTF8.GetByteCount(pre)
            Dim endFragment = startFragment + Encoding.UTF8.GetByteCount(html)
            Dim cfHtml = String.Format(header, headerLength, endFragment + Encoding.UTF8.GetByteCount(post), startFragment, endFragment) & pre & html & post
            Dim data As New DataObject
            data.SetData(DataFormats.Html, cfHtml)
            data.SetData(DataFormats.UnicodeText, If(String.IsNullOrEmpty(plainText), Text.RegularExpressions.Regex.Replace(html, "<[^>]+>", " "), plainText))
            Clipboard.SetDataObject(data, True)
        End Sub
    End Module
End Namespace
