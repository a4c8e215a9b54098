''' <summary>
''' Find-and-replace dialog that works on a RichTextBox passed in through rtboxContents by the
''' editor that opens it. The search and replace histories are loaded from pipe-delimited strings in
''' SettingData on Load, and written back in the same format on closing. The direction of the last
''' Up or Down search is kept in SearchDown, and it decides whether Replace and Replace All work
''' toward the end or the start of the text. Each search begins at the caret or selection of
''' rtboxContents and moves the selection onto the match, so repeated clicks walk through the
''' document.
''' </summary>
Public Class frmReplace
    Public done As Boolean

    ''' <summary>
    ''' Must be assigned before any button is used. After replacements, its form is also cast to
    ''' frmNewMemo.
    ''' </summary>
    Public rtboxContents As RichTextBox
    Private iStart As Integer
    Private iFound As Integer = -2
    ''' <summary>
    ''' Set by the Up and Down search buttons and read by Replace and Replace All. Load starts it at
    ''' True.
    ''' </summary>
    Private SearchDown As Boolean

    Private Sub frmReplace_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        SearchDown = True 'True on start... its either True or False.
        ' Shared flag marking the dialog as open. FormClosing clears it again.
        OnReplaceWin = True

        Dim mydata As String
        Dim stArr() As String
        ' Entries are stored joined by '|', the inverse of SaveText. The split is skipped when
        ' nothing is stored.
        If SettingData.recentSearches <> "" Then
            stArr = Split(SettingData.recentSearches, "|")
            For Each mydata In stArr
                comboxSearch.Items.Add(mydata)
            Next
        End If
        If SettingData.recentReplaces <> "" Then
            stArr = Split(SettingData.recentReplaces, "|")
            For Each mydata In stArr
                comboxReplace.Items.Add(mydata)
            Next
        End If

        lblMess.Text = ""
        comboxSearch.Focus()

    End Sub

    '******************************************************************************
    ' Function: btnClose_Click
    ' Abstract: Buh-bye. 
    '******************************************************************************
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub
    Private Sub frmReplace_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveText(comboxSearch, SettingData.recentSearches)
        SaveText(comboxReplace, SettingData.recentReplaces)
        OnReplaceWin = False

    End Sub
    ''' <summary>
    ''' Joins the items with '|' into the ByRef setting. For example, items a and b give a|b once
    ''' the trailing separator is cut. With no items, the existing setting is left unchanged.
    ''' </summary>
    Private Sub SaveText(ByVal comboxX As ComboBox, ByRef saveString As String)
        If comboxX.Items.Count <= 0 Then
            Exit Sub
        End If
        Dim mydata As String
        saveString = ""
        For Each mydata In comboxX.Items
            saveString += mydata + "|" '入力値を取得
        Next
        If saveString <> "" Then
            saveString = Mid(saveString, 1, saveString.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Serves both search buttons and tells them apart by the sender's Name.
    ''' </summary>
    Private Sub btnSearchNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchUp.Click, btnSearchDown.Click
        If comboxSearch.Text = "" Then
            MsgBox("検索文字が入力されてません！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "検索文字エラー")
            Exit Sub
        End If
        AddHistoryTool(comboxSearch)
        AddHistoryTool(comboxReplace)

        lblMess.Text = ""

        Dim selectButton As Button
        selectButton = sender
        Dim searchOption As Integer
        ' RichTextBoxFinds members are separate flags, so adding each one at most once is the same
        ' as combining them with Or.
        If cboxMatchCase.Checked Then
            searchOption += RichTextBoxFinds.MatchCase
        End If
        If cboxWholeWord.Checked Then
            searchOption += RichTextBoxFinds.WholeWord
        End If
        If selectButton.Name = "btnSearchDown" Then
            If Not SearchDown Then iFound = -2

            SearchDown = True
            ' Starting after the selection skips the match highlighted by the previous click. For
            ' example, a match selected at 10 with length 3 makes the next search start at 13.
            If rtboxContents.SelectedText.Length = 0 Then
                iStart = rtboxContents.SelectionStart
            Else
                iStart = rtboxContents.SelectionStart + rtboxContents.SelectedText.Length
            End If

            If iStart = rtboxContents.TextLength Then
                lblMess.Text = "現在位置より下には、見つかりません。"
                Exit Sub
            End If
            ' An end of -1 searches to the end of the text. Find returns -1 when nothing matches.
            iFound = rtboxContents.Find(comboxSearch.Text, iStart, -1, searchOption)
            If iFound >= 0 Then rtboxContents.Select(iFound, comboxSearch.Text.Length) ' Mono's Find does not select
            If iFound < 0 Then
                lblMess.Text = "現在位置より下には、見つかりません。"
            End If

        Else

            If SearchDown Then iFound = -2

            SearchDown = False

            ' Only the text before the selection is searched, so the current highlight is not
            ' found again.
            iStart = rtboxContents.SelectionStart

            If iStart = 0 Then
                lblMess.Text = "現在位置より上には、見つかりません。"
                Exit Sub
            End If

            ' Reverse makes Find return the last match that lies between 0 and the caret.
            iFound = rtboxContents.Find(comboxSearch.Text, 0, iStart, searchOption + RichTextBoxFinds.Reverse)
            If iFound >= 0 Then rtboxContents.Select(iFound, comboxSearch.Text.Length) ' Mono's Find does not select

            If iFound = -1 Then
                lblMess.Text = "現在位置より上には、見つかりません。"
                Exit Sub
            End If
        End If

    End Sub

    Private Sub btnReplace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReplace.Click
        If comboxSearch.Text = "" Then
            MsgBox("検索文字が入力されてません！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "検索文字エラー")
            Exit Sub
        End If
        AddHistoryTool(comboxSearch, comboxReplace)
        lblMess.Text = ""

        Dim searchOption As Integer
        If cboxMatchCase.Checked Then
            searchOption += RichTextBoxFinds.MatchCase
        End If
        If cboxWholeWord.Checked Then
            searchOption += RichTextBoxFinds.WholeWord
        End If

        If SearchDown Then
            ' Starting at the selection start, not after it, lets the match just highlighted by a
            ' search be found again and replaced. Assigning SelectedText leaves the caret after
            ' the inserted text for the next click.
            iStart = rtboxContents.SelectionStart
            iFound = rtboxContents.Find(comboxSearch.Text, iStart, -1, searchOption)
            If iFound >= 0 Then rtboxContents.Select(iFound, comboxSearch.Text.Length) ' Mono's Find does not select
            If iFound < 0 Then
                lblMess.Text = "これ以上、下には見つかりません。"
            Else
                rtboxContents.SelectedText = comboxReplace.Text
            End If

        Else
            ' Here the selection length is included, so a highlighted match lies inside the
            ' reverse range.
            iStart = rtboxContents.SelectionStart + rtboxContents.SelectedText.Length
            If iStart = 0 Then
                lblMess.Text = "これ以上、上には見つかりません。"
            Else
                iFound = rtboxContents.Find(comboxSearch.Text, 0, iStart, searchOption + RichTextBoxFinds.Reverse)
                If iFound >= 0 Then rtboxContents.Select(iFound, comboxSearch.Text.Length) ' Mono's Find does not select

                If iFound = -1 Then
                    lblMess.Text = "これ以上、上には見つかりません。"
                Else
                    rtboxContents.SelectedText = comboxReplace.Text
                    ' Moving the caret to the start of the replacement makes the next upward
                    ' Replace search before it.
                    rtboxContents.SelectionStart = iFound
                End If
            End If
        End If
        ' Throws if rtboxContents is not hosted on a frmNewMemo.
        CType(rtboxContents.FindForm(), frmNewMemo).UnReDo_Enable() ' the editor that opened this window, not the default instance
    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReplaceAll.Click
        If comboxSearch.Text = "" Then
            MsgBox("検索文字が入力されてません！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "検索文字エラー")
            Exit Sub
        End If
        AddHistoryTool(comboxSearch)
        AddHistoryTool(comboxReplace)

        lblMess.Text = ""
        Dim searchOption As Integer
        If cboxMatchCase.Checked Then
            searchOption += RichTextBoxFinds.MatchCase
        End If
        If cboxWholeWord.Checked Then
            searchOption += RichTextBoxFinds.WholeWord
        End If

        ' Repeats single replacements from the caret in the current direction until Find fails.
        ' Text on the other side of the caret is left untouched.
        Do
            If SearchDown Then
                iStart = rtboxContents.SelectionStart
                iFound = rtboxContents.Find(comboxSearch.Text, iStart, -1, searchOption)
                If iFound >= 0 Then rtboxContents.Select(iFound, comboxSearch.Text.Length) ' Mono's Find does not select
                If iFound < 0 Then
                    lblMess.Text = "これ以上、下には見つかりません。"
                    Exit Do
                End If
                ' The caret ends after the inserted text, so a replacement that contains the
                ' search text is not matched again.
                rtboxContents.SelectedText = comboxReplace.Text
            Else
                iStart = rtboxContents.SelectionStart
                If iStart = 0 Then
                    lblMess.Text = "これ以上、上には見つかりません。"
                    Exit Do
                End If
                iFound = rtboxContents.Find(comboxSearch.Text, 0, iStart, searchOption + RichTextBoxFinds.Reverse)
                If iFound >= 0 Then rtboxContents.Select(iFound, comboxSearch.Text.Length) ' Mono's Find does not select
                If iFound = -1 Then
                    lblMess.Text = "これ以上、上には見つかりません。"
                    Exit Do
                End If
                rtboxContents.SelectedText = comboxReplace.Text
                ' Resetting the caret to the match start moves each reverse pass further up.
                ' Reaching 0 ends the loop above.
                rtboxContents.SelectionStart = iFound
            End If
        Loop
        CType(rtboxContents.FindForm(), frmNewMemo).UnReDo_Enable() ' the editor that opened this window, not the default instance
    End Sub

End Class
