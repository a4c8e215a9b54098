''' <summary>
''' Provides a find dialog over a caller-supplied RichTextBox (rtboxContents must be set before a
''' search runs). It searches downward or upward from the current selection, using the text of one
''' of two combo boxes. SettingData.Sel_search2 picks which box is used. Typing in or picking from a
''' box checks its radio button, and the radio handler updates that flag. Each box's item list is
''' loaded from a comma-joined string in SettingData when the form opens and written back when it
''' closes, while OnSearchWin is true only while the form is open.
''' </summary>
Public Class frmSearch
    Public done As Boolean
    Public rtboxContents As RichTextBox
    Private iStart As Integer
    Private iFound As Integer = -2
    Private SearchNext As Boolean

    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        OnSearchWin = True
        Dim searchword As String

        '前回検索語句の復元
        If Not SettingData.recentFindTexts = "" Then
            Dim resultarray() As String = Split(SettingData.recentFindTexts, ",")
            For Each searchword In resultarray
                comboxFindText.Items.Add(searchword)
            Next
        End If
        If Not SettingData.recentFindTexts2 = "" Then
            Dim resultarray() As String = Split(SettingData.recentFindTexts2, ",")
            For Each searchword In resultarray
                comboxFindText2.Items.Add(searchword)
            Next
        End If

        lblMess.Text = ""
        comboxFindText.Focus()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveText(comboxFindText, SettingData.recentFindTexts)
        SaveText(comboxFindText2, SettingData.recentFindTexts2)
        OnSearchWin = False
    End Sub

    ''' <summary>
    ''' ByRef lets the joined history replace the SettingData field in place. Items "a" and "b"
    ''' build "a,b,", and the trailing comma is then cut to give "a,b". With no items, saveString is
    ''' left as it was, so the earlier history stays.
    ''' </summary>
    Private Sub SaveText(ByVal comboxX As ComboBox, ByRef saveString As String)
        If comboxX.Items.Count > 0 Then
            Dim searchword As String
            saveString = ""
            For Each searchword In comboxX.Items
                saveString = saveString & searchword & ","
            Next
            If Not saveString = "" Then
                saveString = Mid(saveString, 1, saveString.Length - 1)
            End If
        End If
    End Sub


    Private Sub btnFindText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUp.Click, btnSearchDown.Click

        Dim iSearchOptions As Integer

        ' Only both boxes being empty is rejected, so a search can still run with an empty active
        ' box if the other one has text.
        If comboxFindText.Text = "" And comboxFindText2.Text = "" Then
            MsgBox("検索文字が入力されてません！", MsgBoxStyle.Exclamation, "検索エラー")
            Exit Sub
        End If

        AddHistoryTool(comboxFindText)
        AddHistoryTool(comboxFindText2)
        lblMess.Text = ""

        'curent buttonを取得
        Dim btn As Button = CType(sender, Button)

        ' Each flag is added at most once, so the sum equals a bitwise Or of the options.
        If cboxMatchCase.Checked Then iSearchOptions += RichTextBoxFinds.MatchCase
        If cboxWholeWord.Checked Then iSearchOptions += RichTextBoxFinds.WholeWord

        ' Both buttons share this handler, so the direction comes from the sender's control name.
        If btn.Name = "btnSearchDown" Then

            'Down Search
            If rtboxContents.SelectedText.Length = 0 Then
                ' Searching resumes after the selection so the current match is not found again.
                ' For example, a selection starting at 10 with length 3 starts the next search at
                ' 13.
                iStart = rtboxContents.SelectionStart
            Else
                iStart = rtboxContents.SelectionStart + rtboxContents.SelectedText.Length
            End If

            ' At the end of the text there is nothing left to search, so Find is not called.
            If iStart = rtboxContents.TextLength Then
                lblMess.Text = "現在位置より下には、見つかりません。"
                Exit Sub
            End If

            If SettingData.Sel_search2 Then
                ' An end position of -1 makes Find search through to the end of the text.
                iFound = rtboxContents.Find(comboxFindText2.Text, iStart, -1, iSearchOptions)
            Else
                iFound = rtboxContents.Find(comboxFindText.Text, iStart, -1, iSearchOptions)
            End If
            If iFound >= 0 Then rtboxContents.Select(iFound, If(SettingData.Sel_search2, comboxFindText2, comboxFindText).Text.Length) ' Mono's Find does not select
            If iFound < 0 Then
                lblMess.Text = "現在位置より下には、見つかりません。"
            End If
        Else

            'UP Serach
            iStart = rtboxContents.SelectionStart

            ' With the caret at position 0 there is no text above it.
            If iStart = 0 Then
                lblMess.Text = "現在位置より上には、見つかりません。"
                Exit Sub
            End If
            If SettingData.Sel_search2 Then
                ' The range ends at the selection start, so the current match is skipped and the
                ' nearest hit above it is found.
                iFound = rtboxContents.Find(comboxFindText2.Text, 0, iStart, iSearchOptions + RichTextBoxFinds.Reverse)
            Else
                iFound = rtboxContents.Find(comboxFindText.Text, 0, iStart, iSearchOptions + RichTextBoxFinds.Reverse)
            End If
            If iFound >= 0 Then rtboxContents.Select(iFound, If(SettingData.Sel_search2, comboxFindText2, comboxFindText).Text.Length) ' Mono's Find does not select
            ' Unlike the downward branch, the message is shown only for exactly -1.
            If iFound = -1 Then
                lblMess.Text = "現在位置より上には、見つかりません。"
                Exit Sub
            End If


        End If
    End Sub

    Private Sub cboxBackSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Restores iFound to the value it starts with.
        iFound = -2
    End Sub

    Private Sub comboxFindText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles comboxFindText.KeyUp, comboxFindText2.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in either box always searches downward.
            btnSearchDown.PerformClick()
        End If
    End Sub

    Private Sub rbtnRegSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnRegSearch.CheckedChanged
        ' Sel_search2 is true exactly when rbtnStdSearch is checked, so the second box is
        ' searched. This runs whenever rbtnRegSearch changes state.
        If rbtnStdSearch.Checked Then
            SettingData.Sel_search2 = True
        Else
            SettingData.Sel_search2 = False
        End If
    End Sub

    Private Sub comboxFindText_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxFindText.SelectedIndexChanged
        rbtnRegSearch.Checked = True
    End Sub

    Private Sub comboxFindText2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxFindText2.SelectedIndexChanged
        rbtnStdSearch.Checked = True
    End Sub

    Private Sub comboxFindText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxFindText.TextChanged
        rbtnRegSearch.Checked = True
    End Sub
    Private Sub comboxFindText2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxFindText2.TextChanged
        rbtnStdSearch.Checked = True
    End Sub

End Class
