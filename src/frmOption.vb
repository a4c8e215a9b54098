Imports System.Windows.Forms

''' <summary>
''' Settings dialog. Load copies SettingData into the controls, btnOK_Click validates the tab width
''' and writes every value back before closing, and btnCancel_Click closes without writing; in both
''' cases done records which button was used.
''' </summary>
Public Class frmOption
    Public done As Boolean

    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' arrAuto is reused for all three templates; strTemp receives each "$$"-separated piece in
        ' turn.
        Dim strTemp, arrAuto() As String

        '基本タブ
        cboxAutoIndent.Checked = SettingData.AutoIndent
        cboxTabToSpace.Checked = SettingData.IndentSpace
        tboxTabNum.Text = CStr(SettingData.IndentTabNum)

        comboxEncIn.SelectedItem = SettingData.EncNameIn
        comboxEncOut.SelectedItem = SettingData.EncNameOut

        cboxAutoPos.Checked = SettingData.MemoOptLastPos
        cboxFold.Checked = SettingData.MemoOptFold

        ' Colours are kept in SettingData as ARGB integers and held on the buttons' own colours
        ' until OK converts them back with ToArgb.
        btnMemoBackColor.BackColor = Color.FromArgb(SettingData.MemoOptBackColor)
        btnTabBackColor.BackColor = Color.FromArgb(SettingData.SelectTabBackColor)
        btnTabTextColor.ForeColor = Color.FromArgb(SettingData.SelectTabTextColor)
        cboxOpenLastMemo.Checked = SettingData.OpenLastMemo

        ' At license level 0 the password and encoding controls are disabled, but they still show
        ' the loaded values, so OK writes those values back unchanged.
        If SettingData.License.Level = 0 Then
            cboxStartPass.Enabled = False
            btnSetStartPass.Enabled = False
            lblSecMess.Enabled = False
            comboxEncIn.Enabled = False
            comboxEncOut.Enabled = False
        End If

        ' Only these five view names select an item; any other stored value leaves comboxLVView
        ' with no selection.
        Select Case SettingData.MemoListView
            Case "大きなアイコン"
                comboxLVView.SelectedItem = "大きなアイコン"
            Case "小さなアイコン"
                comboxLVView.SelectedItem = "小さなアイコン"
            Case "詳細"
                comboxLVView.SelectedItem = "詳細"
            Case "リスト"
                comboxLVView.SelectedItem = "リスト"
            Case "タイル"
                comboxLVView.SelectedItem = "タイル"
        End Select

        cboxAutoInsertTemp.Checked = SettingData.MemoAutoInsertTemp
        ' Templates are stored with "$$" between lines and shown with CrLf; btnOK_Click reverses
        ' this. For "a$$b" the loop builds "a" CrLf "b" CrLf, and the Mid below drops the final
        ' two characters.
        arrAuto = Split(SettingData.MemoAutoTemplate, "$$")

        For Each strTemp In arrAuto
            tboxAutoInsertTemp.Text &= strTemp & ControlChars.CrLf
        Next
        tboxAutoInsertTemp.Text = Mid(tboxAutoInsertTemp.Text, 1, tboxAutoInsertTemp.Text.Length - 2)

        arrAuto = Split(SettingData.MemoOptTemplate1, "$$")
        For Each strTemp In arrAuto
            tboxTemplate1.Text &= strTemp & ControlChars.CrLf
        Next
        tboxTemplate1.Text = Mid(tboxTemplate1.Text, 1, tboxTemplate1.Text.Length - 2)

        arrAuto = Split(SettingData.MemoOptTemplate2, "$$")
        For Each strTemp In arrAuto
            tboxTemplate2.Text &= strTemp & ControlChars.CrLf
        Next
        tboxTemplate2.Text = Mid(tboxTemplate2.Text, 1, tboxTemplate2.Text.Length - 2)

        ' Items are numbered 1 to 13 with a sample of today's date. btnOK_Click parses the number
        ' back, so keep the "N: " prefix.
        comboxDateFormat.Items.Add("1: " & Format(Now, DateFormat(0)))
        comboxDateFormat.Items.Add("2: " & Format(Now, DateFormat(1)))
        comboxDateFormat.Items.Add("3: " & Format(Now, DateFormat(2)))
        comboxDateFormat.Items.Add("4: " & Format(Now, DateFormat(3)))
        comboxDateFormat.Items.Add("5: " & Format(Now, DateFormat(4)))
        comboxDateFormat.Items.Add("6: " & Format(Now, DateFormat(5)))
        comboxDateFormat.Items.Add("7: " & Format(Now, DateFormat(6)))
        comboxDateFormat.Items.Add("8: " & Format(Now, DateFormat(7)))
        comboxDateFormat.Items.Add("9: " & Format(Now, DateFormat(8)))
        comboxDateFormat.Items.Add("10: " & Format(Now, DateFormat(9)))
        comboxDateFormat.Items.Add("11: " & Format(Now, DateFormat(10)))
        comboxDateFormat.Items.Add("12: " & Format(Now, DateFormat(11)))
        comboxDateFormat.Items.Add("13: " & Format(Now, DateFormat(12)))
        ' Item N shows DateFormat(N-1), so this zero-based index and the saved number refer to the
        ' same entry.
        comboxDateFormat.SelectedIndex = SettingData.MemoOptDateFormatNum

        ' Owner drawing lets TabCon1_DrawItem paint the selected tab in the colours chosen on this
        ' form.
        TabCon1.DrawMode = TabDrawMode.OwnerDrawFixed
        AddHandler TabCon1.DrawItem, AddressOf TabCon1_DrawItem

        If SettingData.bStartPass = True Then
            cboxStartPass.Checked = True
        Else
            cboxStartPass.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' The selected tab is painted with the current button colours, so a picked colour is previewed
    ''' before it is saved; the other tabs are black on light gray.
    ''' </summary>
    Private Sub TabCon1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabCon1.DrawItem
        Dim myTab As TabControl = CType(sender, TabControl)
        Dim strText As String = myTab.TabPages(e.Index).Text
        Dim sfmt As StringFormat
        Dim br1, br2 As SolidBrush
        Dim myRec As RectangleF

        If e.State = DrawItemState.Selected Then
            br1 = New SolidBrush(btnTabTextColor.ForeColor)
            br2 = New SolidBrush(btnTabBackColor.BackColor)
        Else
            br1 = New SolidBrush(Color.Black)
            br2 = New SolidBrush(Color.LightGray)
        End If

        sfmt = New StringFormat()
        sfmt.Alignment = StringAlignment.Center
        sfmt.LineAlignment = StringAlignment.Center

        myRec = New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)

        ' The background is filled first so the text is drawn over it, centred by sfmt in the tab
        ' bounds.
        e.Graphics.FillRectangle(br2, e.Bounds)
        e.Graphics.DrawString(strText, e.Font, br1, myRec, sfmt)

        ' The brushes and format are created on every paint, so they are released here each time.
        br1.Dispose()
        br2.Dispose()
        sfmt.Dispose()
    End Sub

    ''' <summary>
    ''' Cancelling the dialog keeps the previous colour.
    ''' </summary>
    Private Sub btnMemoBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemoBackColor.Click
        Dim clrDlg As New ColorDialog

        clrDlg.Color = btnMemoBackColor.BackColor
        If clrDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            btnMemoBackColor.BackColor = clrDlg.Color
        End If
    End Sub

    Private Sub btnTabBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabBackColor.Click
        Dim clrDlg As New ColorDialog

        clrDlg.Color = btnTabBackColor.BackColor
        If clrDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Once the redraw below finishes, the first page of TabCon1 is selected, whichever
            ' page was selected before; this needs at least two pages.
            btnTabBackColor.BackColor = clrDlg.Color
            'ﾀﾌﾞの再描画のため
            TabCon1.SelectTab(1)
            TabCon1.SelectTab(0)
        End If
    End Sub

    Private Sub btnTabTextColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabTextColor.Click
        Dim clrDlg As New ColorDialog

        clrDlg.Color = btnTabTextColor.ForeColor
        If clrDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            btnTabTextColor.ForeColor = clrDlg.Color
            'ﾀﾌﾞの再描画のため
            TabCon1.SelectTab(1)
            TabCon1.SelectTab(0)
        End If
    End Sub

    ''' <summary>
    ''' Validation comes first and exits early; only after it passes are all values copied back, in
    ''' tab order, and the form is closed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sName As String
        Dim iPos As Integer

        ' The tab width is checked before anything is written, so that a wrong entry changes no
        ' setting. Below 1, Tab in a memo would insert nothing, or fail when it is negative.
        If Not IsNumeric(tboxTabNum.Text) OrElse CDbl(tboxTabNum.Text) < 1 Then
            MsgBox("タブでのインデント桁数は1以上の数字で入力してください。", MsgBoxStyle.Exclamation, "入力エラー")
            TabControl1.SelectedTab = tpBase
            tboxTabNum.Focus()
            Exit Sub
        End If

        '基本タブ
        SettingData.AutoIndent = cboxAutoIndent.Checked
        SettingData.IndentSpace = cboxTabToSpace.Checked
        ' CInt rounds, so "1.4" passes the check above and is stored as 1.
        SettingData.IndentTabNum = CInt(tboxTabNum.Text)

        SettingData.EncNameIn = CStr(comboxEncIn.SelectedItem)
        SettingData.EncNameOut = CStr(comboxEncOut.SelectedItem)

        SettingData.MemoOptLastPos = cboxAutoPos.Checked
        SettingData.MemoOptFold = cboxFold.Checked

        ' The item number is read from the text before the first colon. For "10: …" iPos is 3, Mid
        ' gives "10", and subtracting 1 gives index 9.
        iPos = InStr(comboxDateFormat.Text, ":")
        SettingData.MemoOptDateFormatNum = CInt(Mid(comboxDateFormat.Text, 1, iPos - 1) - 1)

        SettingData.OpenLastMemo = cboxOpenLastMemo.Checked

        SettingData.MemoListView = CStr(comboxLVView.SelectedItem)

        '定型文挿入
        SettingData.MemoAutoInsertTemp = cboxAutoInsertTemp.Checked

        ' FormingText first reduces every line break to CrLf, so this loop can turn each CrLf into
        ' "$$", matching the split done in Load. For example "a" CrLf "b" becomes "a$$b".
        sName = FormingText(tboxAutoInsertTemp.Text)
        Do
            iPos = InStr(sName, ControlChars.CrLf)
            If iPos <= 0 Then Exit Do
            sName = Mid(sName, 1, iPos - 1) & "$$" & Mid(sName, iPos + ControlChars.CrLf.Length)
        Loop
        SettingData.MemoAutoTemplate = sName

        sName = FormingText(tboxTemplate1.Text)
        Do
            iPos = InStr(sName, ControlChars.CrLf)
            If iPos <= 0 Then Exit Do
            sName = Mid(sName, 1, iPos - 1) & "$$" & Mid(sName, iPos + ControlChars.CrLf.Length)
        Loop
        SettingData.MemoOptTemplate1 = sName

        sName = FormingText(tboxTemplate2.Text)
        Do
            iPos = InStr(sName, ControlChars.CrLf)
            If iPos <= 0 Then Exit Do
            sName = Mid(sName, 1, iPos - 1) & "$$" & Mid(sName, iPos + ControlChars.CrLf.Length)
        Loop
        SettingData.MemoOptTemplate2 = sName

        'カスタマイズ
        SettingData.MemoOptBackColor = btnMemoBackColor.BackColor.ToArgb
        ' Values are converted with ToArgb so Load can restore them with Color.FromArgb.
        SettingData.SelectTabBackColor = btnTabBackColor.BackColor.ToArgb
        SettingData.SelectTabTextColor = btnTabTextColor.ForeColor.ToArgb

        'セキュリティ
        SettingData.bStartPass = cboxStartPass.Checked

        ' done is set before Close so it reads True after the form is gone; btnCancel_Click sets
        ' it False.
        done = True
        Close()
    End Sub

    ''' <summary>
    ''' Normalises line breaks to CrLf.
    ''' </summary>
    Private Function FormingText(ByVal str As String) As String
        ' Splits on Lf, strips any remaining Cr and Lf characters from each piece, and rejoins the
        ' pieces with CrLf. A Cr without a following Lf is removed rather than kept as a break:
        ' "a" Cr "b" becomes "ab".
        Dim iPos, i As Integer
        Dim strText() As String
        Dim strTemp As String
        Dim strRet As String = ""

        strTemp = str

        ' An empty string is returned unchanged.
        If strTemp = "" Then
            Return strTemp
        End If

        ' A CrLf pair loses its Lf in this split, and the Cr left at the end of the piece is
        ' removed below. So "a" CrLf "b" yields "a" and "b", which rejoin as "a" CrLf "b".
        strText = Split(strTemp, vbLf)
        For i = 0 To strText.Count - 1
            strTemp = strText(i)
            Do
                iPos = InStr(strTemp, ControlChars.CrLf)
                If iPos <= 0 Then Exit Do
                strTemp = Mid(strTemp, 1, iPos - 1) & Mid(strTemp, iPos + ControlChars.CrLf.Length)
            Loop

            Do
                iPos = InStr(strTemp, vbCr)
                If iPos <= 0 Then Exit Do
                strTemp = Mid(strTemp, 1, iPos - 1) & Mid(strTemp, iPos + vbCr.Length)
            Loop

            Do
                iPos = InStr(strTemp, vbLf)
                If iPos <= 0 Then Exit Do
                strTemp = Mid(strTemp, 1, iPos - 1) & Mid(strTemp, iPos + vbLf.Length)
            Loop
            strRet &= strTemp & ControlChars.CrLf
        Next

        ' Drops the CrLf added after the last piece.
        Return Mid(strRet, 1, strRet.Length - 2)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No setting is written here, but a key saved through SetKey is already in SettingData and
        ' is not undone.
        done = False
        Close()
    End Sub

    Private Sub btnSetStartPass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetStartPass.Click
        ' The key type is chosen from the sender's name: "btnSetStartPass" sets the start
        ' password, and any other button sets the encryption key.
        Dim btnClick As Button = CType(sender, Button)
        If btnClick.Name = "btnSetStartPass" Then
            SetKey("StartPass")
        Else
            SetKey("EncryptKey")
        End If
    End Sub

    Private Sub cboxStartPass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxStartPass.CheckedChanged
        ' This runs on both checking and unchecking, including when Load sets Checked. It asks for
        ' a password only while none is stored.
        If SettingData.StartPass = "" Then
            SetKey("StartPass")
        End If
    End Sub

    ''' <summary>
    ''' Asks for an encryption key when the box changes and no key is stored yet.
    ''' </summary>
    Private Sub cboxEncrypt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If SettingData.EncryptKey = "" Then
            SetKey("EncryptKey")
        End If
    End Sub

    ''' <summary>
    ''' The key is written to SettingData as soon as frmEncryptMemo reports done, without waiting
    ''' for OK. If the dialog is not confirmed, the stored key stays as it was.
    ''' </summary>
    Private Sub SetKey(ByVal keyType As String)
        Dim dlg As New frmEncryptMemo
        dlg.KeyType = keyType
        dlg.ShowDialog()

        If dlg.done Then
            If keyType = "StartPass" Then
                SettingData.StartPass = dlg.KeyNew
            Else
                SettingData.EncryptKey = dlg.KeyNew
            End If
        End If
        dlg.Dispose()
    End Sub

End Class
