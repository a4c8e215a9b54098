' Stand-in for the outside printing RichTextBox (RichTextBoxPrintCtrl), which no registry serves.
' Print draws the text from charFrom inside the page's margins and returns the index of the first
' character that did not fit (charTo when all did).
Namespace Global.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl

    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
            Dim fitted, lines As Integer
            Dim text As String = Me.Text.Substring(charFrom, charTo - charFrom)
            Dim format As StringFormat = StringFormat.GenericTypographic
            ' Mono's printer Graphics (PostScript, the one with empty visible bounds) takes each unit for
            ' a point instead of 1/100 inch, so the page came out 100/72 too large and its last lines
            ' fell off the paper: scale it back.
            If e.Graphics.VisibleClipBounds.IsEmpty Then e.Graphics.Transform = New System.Drawing.Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
            e.Graphics.MeasureString(text, Me.Font, New SizeF(e.MarginBounds.Width, e.MarginBounds.Height), format, fitted, lines)
            e.Graphics.DrawString(text.Substring(0, fitted), Me.Font, Brushes.Black, e.MarginBounds, format)
            Return charFrom + fitted
        End Function
    End Class
End Namespace
