' Stand-in for one member of Mono's WinForms that fails here: RichTextBox.SaveFile (like the Rtf it
' is made from) writes a character above U+00FF as \' and its whole code in hex (\'8AAD for U+8AAD),
' which no reader takes back, so the Japanese text of a memo is lost at its first save.
' SaveRichText writes the box's RTF with each such character as \uN? instead, which readers take.
' Mono also ends the last line with \par, which its reader takes for one more, empty line, so every
' save added a line; SaveRichText leaves that \par out.
' Paste (SelectedRtf) of rich text at the end of a line that has an empty line after it inserts the
' text, then throws NullReferenceException placing the caret, before it marks the box modified;
' PasteRichText places the caret and marks the box modified instead, so the paste is saved at close.
Public Module MonoRichText

    Public Sub PasteRichText(ByVal box As RichTextBox)
        Try
            box.Paste()
        Catch ex As NullReferenceException
            box.Select(box.SelectionStart, 0)
            box.Modified = True ' the text went in
        End Try
    End Sub

    Public Sub SaveRichText(ByVal box As RichTextBox, ByVal path As String)
        Dim rtf As String = box.Rtf
        Dim last As Integer = rtf.LastIndexOf("\par")
        If last >= 0 AndAlso rtf.Substring(last + 4).Trim() = "}" Then rtf = rtf.Remove(last, 4)
        Dim pos As Integer = Math.Max(rtf.IndexOf("{\*\generator"), 0)
        Dim written As New Text.StringBuilder(rtf.Substring(0, pos))
        For Each c As Char In box.Text
            Dim code As String = "\'" & Hex(AscW(c))
            Dim at As Integer = If(AscW(c) > 255, rtf.IndexOf(code, pos, StringComparison.Ordinal), -1)
            If at >= 0 Then
                written.Append(rtf, pos, at - pos).Append("\u" & AscW(c) & "?")
                pos = at + code.Length
            End If
        Next
        written.Append(rtf, pos, rtf.Length - pos)
        IO.File.WriteAllText(path, written.ToString())
    End Sub
End Module
