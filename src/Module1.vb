Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.VisualBasic.DateAndTime

Public Module Module1

    ''' <summary>
    ''' AppName is not referenced anywhere else in this module.
    ''' </summary>
    Public AppName As String = "メモっちゃお"

    ''' <summary>
    ''' Holds the categories of the memos that are currently open and is changed only through
    ''' OpenCategsAdd. A name can appear more than once, with one entry for each Add.
    ''' </summary>
    Public OpenCategs As New List(Of String)
    Public OpenMemos As New List(Of String)
    Public Category As String
    ''' <summary>
    ''' Holds every known tag, separated by single spaces. addAllTags adds new tags to the end, so
    ''' after the first assignment the list is not kept in sorted order.
    ''' </summary>
    Public AllTags As String

    Public inCreateLV As Boolean

    ''' <summary>
    ''' While this flag is True, ListViewItemComparer.Compare reports every pair of items as equal.
    ''' </summary>
    Public inListView As Boolean
    Public mainClosing As Boolean

    Public OpeningMemos As ArrayList

    Public memoNewingNum As Integer

    Public Structure strMemoOrder
        Public TabName As String
        Public LVTitle As String
        Public selLvIndex As Integer
    End Structure

    Public MemoOrders() As strMemoOrder
    Public OnSearchWin As Boolean
    Public OnReplaceWin As Boolean
    Public OnMemoSearching As Boolean
    Public OnSkipTabChange As Boolean

    ' メモ検索条件------------------
    Public MemoSearchTitleSub As String
    ''' <summary>
    ''' These search conditions live only in memory. They are separate from the fields of the same
    ''' name in SettingDt, so WriteSettings saves them only if they have been copied into
    ''' SettingData.
    ''' </summary>
    Public MemoSearchTitle As String
    Public MemoSearchTitleAndOr As String
    Public MemoSearchTag As String
    Public MemoSearchContents As String
    Public MemoSearchContentsAndOr As String
    Public MemoSearchAttachFiles As String
    Public MemoSearchAttachFilesAndOr As String
    Public MemoSearchDateFrom As String
    Public MemoSearchDateTypeFrom As String
    Public MemoSearchDateTo As String
    Public MemoSearchDateTypeTo As String
    Public MemoSearchTargetCateg As String
    '-------------------------------

    Public colHeaderCount As Integer = 6
    ''' <summary>
    ''' The array is sized once, when the module starts, from the initial value of colHeaderCount,
    ''' which gives indices 0 to 5. Assigning colHeaderCount later does not resize it.
    ''' </summary>
    Public colHeaderWidths(colHeaderCount - 1) As Integer
    ''' <summary>
    ''' Holds every setting that is saved to disk. WriteSettings passes the whole object to
    ''' XmlSerializer and ReadSettings replaces it. Each public field becomes an XML element, and a
    ''' field missing from an older file keeps its default value when the file is read. Renaming a
    ''' field therefore drops its saved value.
    ''' </summary>
    Public Class SettingDt
        Public DataFolder As String
        Public License As LicCond
        Public bStartPass As Boolean
        Public StartPass As String
        Public bEncryptKey As String
        Public EncryptKey As String
        Public MainWidth As Integer
        Public MainHeight As Integer
        Public MainSplitH As Integer
        ''' <summary>
        ''' An upper bound of colHeaderCount - 1 gives six entries. When a file is deserialized, the
        ''' array is replaced by whatever count the saved file contains.
        ''' </summary>
        Public colHeaderWidths(colHeaderCount - 1) As Integer 'LV(MAIN)相対幅保存値
        Public mainMemoFont As mainMemoFontstr
        Public newMemoFont As newMemoFontstr
        Public recentFindTexts As String
        Public recentFindTexts2 As String '置換時検索文字列
        Public Sel_search2 As Boolean '置換時検索区分
        Public recentSearches As String
        Public recentReplaces As String
        Public AutoIndent As Boolean
        Public IndentSpace As Boolean
        Public IndentTabNum As Integer
        Public IndentSpaceNum As Integer
        Public EncNameIn As String 'ファイル読み込み時エンコード方式
        Public EncNameOut As String 'ファイル書き込み時エンコード方式

        Public MemoOptBackColor As Integer
        Public WindowBackColor As Integer
        Public SelectTabBackColor As Integer
        Public SelectTabTextColor As Integer
        Public MemoListView As String
        Public MemoAutoInsertTemp As Boolean
        Public MemoAutoTemplate As String
        Public MemoOptFold As Boolean
        Public MemoOptLastPos As Boolean
        Public MemoOptAutoWordSelection As Boolean
        Public MemoOptDateFormatNum As Integer
        Public MemoOptTemplate1 As String
        Public MemoOptTemplate2 As String

        '--- メモ検索条件 ---
        Public MemoSearchTitleSub As String
        Public MemoSearchTitle As String
        Public MemoSearchTitleAndOr As String
        Public MemoSearchTags As String
        Public MemoSearchTagsAndOr As String
        Public Memo As Object
        Public MemoSearchContentsAndOr As String
        Public MemoSearchAttachFiles As String
        Public MemoSearchAttachFilesAndOr As String
        Public MemoSearchDateFrom As String
        Public MemoSearchDateTypeFrom As String
        Public MemoSearchDateTo As String
        Public MemoSearchDateTypeTo As String
        Public MemoSearchTargetCateg As String
        Public MemoSearchcolHeadWFixed(2) As Integer 'メモ検索ウィンドウ-LV(Category/Memo)相対幅保存値
        Public MemoSearchcolHeadWTitle As Integer
        Public MemoSearchcolHeadWSubTitle As Integer
        Public MemoSearchcolHeadWTag As Integer
        Public MemoSearchcolHeadWContents As Integer
        Public MemoSearchcolHeadWAttachFiles As Integer
        Public MemoSearchcolHeadWDate As Integer
        Public MemoSearchCondFolder As String '検索/置換：選択フォルダ記(未使用)
        '----------------------

        Public AppendMemoWidth As Integer
        Public AppendMemoHeight As Integer
        ''' <summary>
        ''' AppendcolHeader holds five entries and RecentMemos holds twenty. Both start as arrays of
        ''' Nothing, and VB compares Nothing equal to an empty string, which is the test PackBuff
        ''' uses to find empty slots.
        ''' </summary>
        Public AppendcolHeader(4) As Integer 'メモ追記時LV相対幅保存値
        Public RecentMemos(19) As String 'openRegMemos用コピー

        Public OpenLastMemo As Boolean
        Public AbortMemoName As String
        Public LastCategory As String
        Public LastTitle As String

        Public ImageFolder As String
        Public FileLinkFolder As String
        Public AddFileFolder As String
    End Class

    ''' <summary>
    ''' ReadSettings assigns a new instance to SettingData. Any reference taken from SettingData
    ''' before that call keeps pointing at the old object and does not see the loaded values.
    ''' </summary>
    Public SettingData As New SettingDt
    Public DateFormat(12) As String

    ''' <summary>
    ''' Saves SettingData in two steps. The object is serialized as UTF-8 XML into Setting.dec next
    ''' to the executable, and that file is then encrypted into Setting.dat with EncryptFile. The
    ''' plain copy is deleted afterwards. Any exception is shown in a message box and is not passed
    ''' on to the caller.
    ''' </summary>
    Public Sub WriteSettings()
        Dim sw As StreamWriter = Nothing
        Dim datFile As String = Application.StartupPath & "\Setting.dat"
        Dim decXml As String = Application.StartupPath & "\Setting.dec"

        Try
            ' The XML goes to a plain file first because EncryptFile works from one file to
            ' another, not on streams in memory.
            sw = New StreamWriter(decXml, False, Encoding.UTF8)
            'Serializerの作成
            Dim serializer As _
                New System.Xml.Serialization.XmlSerializer( _
                    GetType(SettingDt))
            'シリアル化し、XMLファイルに保存する
            serializer.Serialize(sw, SettingData)
            '閉じる
            sw.Close()

            ' The writer is closed above so the XML is flushed and the file is released before
            ' EncryptFile opens it for reading. The password must match the one ReadSettings uses
            ' to decrypt.
            EncryptFile(decXml, datFile, "PLACEHOLDER_SETTINGS_PASSWORD")
            ' Deleting the plain copy leaves only Setting.dat. If EncryptFile throws, this line is
            ' skipped and Setting.dec stays on disk.
            File.Delete(decXml)

        Catch ex As Exception
            MsgBox("WriteSettings error:" & Information.Err.Description)
        Finally
            ' Closing a StreamWriter that is already closed has no effect. This call covers the
            ' case where Serialize threw before the explicit Close.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads SettingData from the encrypted Setting.dat. The file is decrypted to Setting.dec,
    ''' deserialized, and then the decrypted copy is deleted. Returns True both when there is no
    ''' saved file and when loading succeeds. Returns False after a message box when any step
    ''' throws.
    ''' </summary>
    Public Function ReadSettings() As Boolean
        Dim sr As StreamReader = Nothing
        Dim datFile As String = Application.StartupPath & "\Setting.xml"
        Dim decXml As String = Application.StartupPath & "\Setting.dat"

        ' If a plain Setting.xml exists, it is first encrypted into Setting.dat and then deleted.
        ' The code below then reads it like any other saved settings file.
        If File.Exists(datFile) Then
            EncryptFile(datFile, decXml, "PLACEHOLDER_SETTINGS_PASSWORD")
            File.Delete(datFile)
        End If

        ' The same two variables are reused for the normal encrypted path.
        datFile = Application.StartupPath & "\Setting.dat"
        decXml = Application.StartupPath & "\Setting.dec"

        If File.Exists(datFile) = True Then
            Try
                DecryptFile(datFile, decXml, "PLACEHOLDER_SETTINGS_PASSWORD")

                ' Setting.dec holds the decrypted XML only until deserialization finishes. The
                ' reader must be closed before the file can be deleted.
                sr = New StreamReader(decXml, Encoding.UTF8)
                'XmlSerializerオブジェクトの作成
                Dim serializer As _
                    New System.Xml.Serialization.XmlSerializer( _
                        GetType(SettingDt))
                'XMLファイルから読み込み、逆シリアル化する
                SettingData = _
                    DirectCast( _
                        serializer.Deserialize(sr), SettingDt)
                '閉じる
                sr.Close()

                'デクリプトファイル削除
                File.Delete(decXml)

            Catch ex As Exception
                ' Any failure ends up here, including a decryption error caused by a wrong
                ' password or a damaged file. SettingData keeps its previous object because the
                ' assignment happens only after Deserialize succeeds. Setting.dec may be left on
                ' disk.
                MsgBox("ReadSettings error:" & Err.Description)
                If sr IsNot Nothing Then sr.Close()
                Return False
            End Try
        Else
            ' When there are no saved settings, SettingData keeps the field defaults and the call
            ' still counts as a success.
            Return True
        End If

        Return True
    End Function

    ''' <summary>
    ''' Turns a byte count into a display string using binary units with two decimals. For example,
    ''' 1536 gives "1.50 (KB)" and 5242880 gives "5.00 (MB)". The unit suffix always starts with "
    ''' (", which ListViewItemComparer.convLong relies on to parse the value back. Format uses the
    ''' current culture's decimal separator.
    ''' </summary>
    Public Function size_disp(ByVal value As Long) As String
        Select Case value
            Case Is <= 1023
                Return CStr(value) & " (B)"
            Case 1024 To 1048575
                Return Format(value / 1024, "0.00") & " (KB)"
            Case 1048576 To 1073741824
                Return Format(value / 1048576, "0.00") & " (MB)"
            Case Is >= 1073741825
                Return Format(value / 1073741824, "0.00") & " (GB)"
            Case Else
                Return "*****"
        End Select
    End Function

    '全タグに追加(現在開いているメモのタグを追加)
    Public Sub addAllTags(ByVal sTag As String)
        ' Merges the tags of a memo into AllTags, appending only tags that are not already
        ' present. An empty argument leaves AllTags unchanged.
        If sTag = "" Then
            Return
        End If


        ' When there are no tags yet, the argument is stored exactly as given, without splitting
        ' or sorting.
        If AllTags = "" Then
            AllTags = sTag
            Return
        End If

        Dim bSame As Boolean
        Dim i As Integer
        Dim iMoveIndex As Integer
        ' Split with no delimiter breaks on single spaces. Both lists are sorted so that each
        ' search can resume after the previous match instead of starting again from the beginning.
        Dim sTags() As String = Split(sTag)
        Array.Sort(sTags)
        Dim sFullTags() As String = Split(AllTags)
        Array.Sort(sFullTags)

        iMoveIndex = 0
        ' Example: AllTags "a c" and sTag "c b". The memo tags sort to b, c. b is not found in a,
        ' c, so it is appended, giving "a c b". c is found at index 1, so a later tag would be
        ' searched from index 2. Only the list as it was before this call is searched.
        For Each s In sTags
            For i = iMoveIndex To sFullTags.Length - 1 'AllTagsを前方から調べる
                'メモのタグを引いて重複してたらスキップ
                If s = sFullTags(i) Then
                    bSame = True
                    Exit For
                End If
            Next

            If bSame = False Then 'AllTagに一致するタグが無かった
                If AllTags = "" Then
                    AllTags = s
                Else
                    AllTags = AllTags & " " & s
                End If
            Else
                ' The memo tags are sorted, so the next one cannot match an AllTags entry that
                ' comes before this match. Scanning therefore resumes just after it.
                iMoveIndex = i + 1 'AllTagの一致物の次から前方捜査
                bSame = False
            End If
        Next

    End Sub

    'usage: Dim LastPos As Point = getLastPt(datFile)
    Public Function getLastPt(ByVal datFileName As String) As Point
        ' Reads the LastPos and LastLen values from the .set file that belongs to datFileName,
        ' which is given without an extension, and returns them as X and Y. The file must exist,
        ' because the StreamReader constructor throws when it cannot find it.
        Dim getPt As Point
        Dim i As Integer

        Dim datSR As New StreamReader(datFileName & ".set", Encoding.UTF8)
        ' Removing CR before splitting on LF accepts files with either CRLF or LF line endings. A
        ' final newline produces a last empty element, which matches neither key.
        Dim lines As String() = Split(datSR.ReadToEnd.Replace(vbCr, ""), vbLf)

        datSR.Close()

        For i = 0 To lines.Count - 1
            If Mid(lines(i), 1, 8) = "LastPos=" Then
                ' Mid from position 9 takes everything after the eight-character prefix. CInt
                ' throws if that text is not a number.
                getPt.X = CInt(Mid(lines(i), 9))
            End If

            If Mid(lines(i), 1, 8) = "LastLen=" Then
                getPt.Y = CInt(Mid(lines(i), 9))
            End If
        Next

        ' A key that does not appear in the file leaves its coordinate at 0.
        Return getPt
    End Function


    ''' <summary>
    ''' Rewrites the LastPos and LastLen lines of the .set file for datFileName and keeps every
    ''' other line. A key that is not found is added at the end. The method does nothing when the
    ''' file does not exist.
    ''' </summary>
    Public Sub UpdateDat(ByVal datFileName As String, ByVal LastPos As Integer, ByVal LastLen As Integer)
        Dim os As String
        Dim dataPtr As Integer
        Dim bLastLenUpdate As Boolean
        Dim bLastPosUpdate As Boolean
        Dim bFoundLastLen As Boolean
        Dim bFoundLastPos As Boolean
        Dim i As Integer

        ' Without an existing .set file nothing is written. SaveDat is the method that creates the
        ' file.
        If Not File.Exists(datFileName & ".set") Then Return

        Dim datSR As New StreamReader(datFileName & ".set", Encoding.UTF8)
        Dim lines As String() = Split(datSR.ReadToEnd.Replace(vbCr, ""), vbLf)

        datSR.Close()

        For i = 0 To lines.Count - 1
            If Mid(lines(i), 1, 8) = "LastPos=" Then
                os = CStr(LastPos)
                ' The eight-character key prefix is kept and only the value after it is replaced.
                lines(i) = Mid(lines(i), 1, 8) & os
                bLastPosUpdate = True
            End If

            If Mid(lines(i), 1, 8) = "LastLen=" Then
                os = CStr(LastLen)
                lines(i) = Mid(lines(i), 1, 8) & os
                bLastLenUpdate = True
            End If
        Next

        ' dataPtr points at the last element. When the file ends with a newline, that element is
        ' the empty string produced by the split.
        dataPtr = lines.Count - 1

        ' Example: a file written by SaveDat has no LastPos line and ends with a newline. LastPos
        ' takes the empty last slot. Because that slot is then no longer empty, LastLen is
        ' appended one element further on.
        If Not bLastPosUpdate Then
            If lines(dataPtr) = "" Then
                os = CStr(LastPos)
                lines(dataPtr) = "LastPos=" & os
            Else
                ReDim Preserve lines(dataPtr + 1)
                os = CStr(LastPos)
                lines(dataPtr + 1) = "LastPos=" & os
            End If
        End If

        If Not bLastLenUpdate Then
            If lines(dataPtr) = "" Then
                os = CStr(LastLen)
                lines(dataPtr) = "LastLen=" & os
            Else
                ReDim Preserve lines(dataPtr + 1)
                os = CStr(LastLen)
                lines(dataPtr + 1) = "LastLen=" & os
            End If
        End If

        ' The whole file is rewritten in UTF-8.
        Dim datSW As New StreamWriter(datFileName & ".set", False, Encoding.UTF8)

        For i = 0 To lines.Count - 1
            ' Writing stops at the first empty element. The empty tail from the split is therefore
            ' not written as a blank line, and anything after an empty line inside the file is not
            ' written back.
            If lines(i) = "" Then Exit For
            datSW.WriteLine(lines(i))
        Next

        datSW.Close()

    End Sub

    ''' <summary>
    ''' Writes the memo's title, tags, edit position and window size to a .set file next to the
    ''' memo. This only happens when the memo file name ends in ".dmt"; other names are ignored
    ''' without any message.
    ''' </summary>
    Public Sub SaveDat(ByVal FileName As String, ByVal Title As String, ByVal Tags As String, ByVal EditPos As Integer, iWidth As Integer, iHeight As Integer)

        '保存情報書込み
        If FileName.EndsWith(".dmt") Then
            Dim pExtPlace As Integer
            Dim datFilename As String
            ' InStrRev finds the last dot, so for example "C:\m\a.b.dmt" becomes "C:\m\a.b.set".
            pExtPlace = InStrRev(FileName, ".")
            If pExtPlace > 0 Then
                datFilename = Mid(FileName, 1, pExtPlace - 1) & ".set"
            Else
                MsgBox("ファイル名に拡張子がありません！")
                Return
            End If

            ' The file is overwritten, so any LastPos and LastLen lines added by UpdateDat are
            ' lost until UpdateDat runs again.
            Dim FileWriter As New StreamWriter(datFilename, _
                                        False, System.Text.Encoding.UTF8)
            FileWriter.WriteLine("Title=" & Title)
            FileWriter.WriteLine("Tags=" & Tags)
            FileWriter.WriteLine("EditPos=" & EditPos)
            FileWriter.WriteLine("Width=" & CStr(iWidth))
            FileWriter.WriteLine("Height=" & CStr(iHeight))

            FileWriter.Close()
        End If

    End Sub

    ''' <summary>
    ''' Resets the title and tag labels on frmMain to their captions with no value, and empties the
    ''' memo text box.
    ''' </summary>
    Public Sub memoClear()
        With frmMain
            .lblTitle.Text = "タイトル："
            .lblTags.Text = "タグ："
            .rtboxMain.Clear()
        End With
    End Sub

    '現在開いているメモのカテゴリを追加/削除
    Public Sub OpenCategsAdd(ByVal Cmd As String, ByVal sCateg As String)
        ' The command text must be exactly "Add" or "Delete"; any other value does nothing. Add
        ' does not check for duplicates, and Remove takes out only the first matching entry. A
        ' category that was added twice therefore needs two deletes before it leaves the list.
        With OpenCategs
            Select Case Cmd
                Case "Add"
                    .Add(sCateg)
                Case "Delete"
                    .Remove(sCateg)
            End Select
        End With
    End Sub

    '===========================================================
    'MAX30個までのコンボボックスに履歴追加
    '===========================================================
    Public Sub AddHistoryTool(ByVal comboxX As ComboBox)
        ' Moves the trimmed text of the combo box to the top of its drop-down history, with at
        ' most 30 entries. Empty text is ignored. Text that is already the first entry leaves the
        ' list unchanged.
        Dim i As Integer
        Dim sInput As String = Trim(comboxX.Text)

        If sInput = "" Then Exit Sub
        For i = 0 To comboxX.Items.Count - 1
            ' Items are stored as Object, so this is a late-bound comparison against the string.
            If comboxX.Items(i) = sInput Then
                If i = 0 Then
                    Exit Sub
                End If
                comboxX.Items.RemoveAt(i)
                ' Moving an existing entry does not change the count, so no trimming is needed on
                ' this path.
                comboxX.Items.Insert(0, sInput)
                comboxX.Text = sInput
                Return
            End If
        Next

        comboxX.Items.Insert(0, sInput)

        ' The new entry is at index 0, so removing index 30 drops the oldest of the 31 entries and
        ' leaves 30.
        If comboxX.Items.Count > 30 Then
            comboxX.Items.RemoveAt(30)
        End If
    End Sub

    ''' <summary>
    ''' Gives both combo boxes the same merged list. The list starts with comboxA's items, and
    ''' comboxB's items that are not already there are added in their own order.
    ''' </summary>
    Public Sub AddHistoryTool(ByVal comboxA As ComboBox, ByVal comboxB As ComboBox)
        Dim alist As New ArrayList
        Dim i As Integer
        Dim j As Integer
        Dim sInput As String
        Dim bFound As Boolean

        For i = 0 To comboxA.Items.Count - 1
            alist.Add(comboxA.Items(i))
        Next

        For i = 0 To comboxB.Items.Count - 1
            sInput = CStr(comboxB.Items(i))
            For j = 0 To alist.Count - 1
                If alist(j) = sInput Then
                    bFound = True
                    Exit For
                End If
            Next

            If Not bFound Then alist.Add(sInput)
            bFound = False
        Next

        ' The typed text of comboxA only decides whether the merged list is applied. The text
        ' itself is not added to the list, and when it is empty neither combo box changes.
        sInput = Trim(comboxA.Text)
        If sInput = "" Then Exit Sub

        comboxA.Items.Clear()
        comboxB.Items.Clear()
        For i = 0 To alist.Count - 1
            comboxA.Items.Add(alist(i))
            comboxB.Items.Add(alist(i))
        Next
    End Sub

    ''' <summary>
    ''' Returns the value of the first line of sFilePath whose key equals sName exactly, reading the
    ''' file line by line as UTF-8. Returns an empty string when no line matches.
    ''' </summary>
    Public Function SearchInfo(ByVal sName As String, ByVal sFilePath As String) As String
        Dim i As Integer
        Dim data As String
        Dim datas() As String

        Dim FileReader As New StreamReader(sFilePath, _
                                       System.Text.Encoding.UTF8)

        SearchInfo = ""
        While (Not FileReader.EndOfStream)

            data = FileReader.ReadLine()

            ' The limit of 2 keeps any later "=" inside the value, so "Title=a=b" gives "a=b" for
            ' the key Title. A line without "=" gives a single element and is skipped.
            datas = Split(data, "=", 2)

            If datas(0) = sName AndAlso datas.Length > 1 Then
                SearchInfo = datas(1)
                Exit While
            End If
        End While

        FileReader.Close()


    End Function


    ''' <summary>
    ''' Keeps a most-recently-used list inside the caller's array and changes its elements directly.
    ''' sData moves to index 0, and the entries that were in front of its old position move down one
    ''' place. It expects the used entries to be contiguous from index 0. It needs at least one
    ''' element, and an empty sData is ignored.
    ''' </summary>
    Public Sub PackBuff(ByVal sBuff() As String, ByVal sData As String)
        Dim bFoundEmpty As Boolean
        Dim i, j As Integer

        If sData = "" Then Return

        For i = 0 To sBuff.Length - 1
            ' Elements that are Nothing match the "" case, because VB compares Nothing equal to an
            ' empty string.
            Select Case sBuff(i)
                ' Example with an empty slot: {"a","b","",""} plus "c" becomes {"c","a","b",""}.
                Case ""
                    If i = 0 Then
                        sBuff(i) = sData
                    Else
                        For j = i To 1 Step -1
                            sBuff(j) = sBuff(j - 1)
                        Next j
                        sBuff(0) = sData
                    End If
                    Return
                ' Example with an existing entry: {"a","b","",""} plus "b" becomes
                ' {"b","a","",""}. The list does not grow.
                Case sData
                    For j = i To 1 Step -1
                        sBuff(j) = sBuff(j - 1)
                    Next j
                    sBuff(0) = sData
                    Return
            End Select
        Next i

        ' No Empty Found
        For i = sBuff.Length - 1 To 1 Step -1
            sBuff(i) = sBuff(i - 1)
        Next i
        sBuff(0) = sData

    End Sub

    ''' <summary>
    ''' Normalizes spacing: trims the ends, turns full-width spaces into ASCII spaces, and collapses
    ''' each run of ASCII spaces into one. Other whitespace, such as tabs, is left as it is.
    ''' </summary>
    Public Function formingStr(ByVal str As String) As String

        If str = "" Then Return str
        Dim sRet, sWord As String

        Dim i As Integer

        sRet = Trim(str)

        ' This replacement runs after Trim, so spaces it creates at either end of the string are
        ' not trimmed.
        sRet = sRet.Replace("　", " ")
        '半角スペース連続は1つに
        i = 1
        ' Example: "a   b". The first space is at position 2 and is followed by another, so one is
        ' removed and i steps back so the same position is checked again. This repeats until "a b"
        ' remains, then i moves past the single space and InStr finds no more spaces, which ends
        ' the loop.
        While 1
            i = InStr(i, sRet, " ")
            If i > 0 AndAlso i + 1 <= sRet.Length AndAlso Mid(sRet, i + 1, 1) = " " Then
                sRet = Mid(sRet, 1, i - 1) & Mid(sRet, i + 1)
                i -= 1
            ElseIf i > 0 Then
                i += 1
            Else
                Exit While
            End If
        End While


        Return sRet
    End Function


    'usage; bRet = newCompZip(strFiles, strZipFile)
    Public Function newCompZip(ByVal strFiles() As String, ByVal outZipFile As String) As Boolean
        ' Creates a new archive at outZipFile containing strFiles. ZipNameTransform with the
        ' archive's folder as its prefix trims that folder from the entry names of files stored
        ' under it. Any exception is shown in a message box and returns False. Because
        ' ZipFile.Create is called before the Try, a failure to create the archive is passed to
        ' the caller.
        Dim s As String
        Dim ZipFile As ZipFile = ZipFile.Create(outZipFile)

        Try
            Dim curDir As String = Path.GetDirectoryName(outZipFile)
            Dim t As New ZipNameTransform(curDir)

            ' Add only stages the files; nothing is written until CommitUpdate.
            ZipFile.BeginUpdate()
            Dim sFile As String
            For Each s In strFiles
                sFile = t.TransformFile(s)
                ZipFile.Add(s, sFile)
            Next s
            ZipFile.CommitUpdate()
            ZipFile.Close()

        Catch ex As Exception
            MsgBox("Zipファイル生成エラー：" & Err.Description)
            ZipFile.Close()
            Return False
        End Try

        Return True

    End Function

    'usage; strFiles = AddCompZip(strFiles, strZipFile)
    Public Function AddCompZip(ByVal strFiles() As String, ByVal outZipFile As String) As String()
        ' Adds files to the archive under their bare file names and creates the archive if it does
        ' not exist. For each file whose name is already an entry, the user chooses. Yes deletes
        ' that entry at once through DeleteCompZip, so the later Add writes a fresh copy. No
        ' blanks that file's slot. Skipped files come back as empty strings. After an exception
        ' the result is a single element starting with "AddCompZip Error:".
        Dim s, sFname As String
        Dim i As Integer
        Dim sResult() As String
        Dim sHaveFiles() As String
        Dim MB As MsgBoxResult
        Dim sRet As String
        Dim sDelFile() As String
        Dim zip As ZipFile
        Dim ZipFile As ZipFile
        Dim zipEntry As ZipEntry
        Dim WillAdd As String()

        Try
            ' WillAdd refers to the same array as strFiles, so blanking a skipped file here also
            ' changes the caller's array.
            WillAdd = strFiles
            If File.Exists(outZipFile) Then
                sHaveFiles = listcompZip(outZipFile)

                For i = 0 To strFiles.Count - 1

                    '============================================================
                    '事前チェック
                    '---------------------
                    sFname = Path.GetFileName(strFiles(i))

                    For Each sEntry In sHaveFiles
                        If sFname = sEntry Then
                            MB = MsgBox(sFname & " は既に登録されています。" & vbCrLf & _
                                         "上書きしますか？" & vbCrLf & vbCrLf & _
                                         "上書き：はい" & vbCrLf & _
                                         "スキップ：いいえ", MsgBoxStyle.Information + MsgBoxStyle.YesNo)
                            Select Case MB
                                Case MsgBoxResult.Yes
                                    ReDim sDelFile(0)
                                    sDelFile(0) = sFname
                                    DeleteCompZip(sDelFile, outZipFile)
                                Case MsgBoxResult.No
                                    WillAdd(i) = ""
                            End Select
                        End If
                    Next
                Next

                ' The archive is opened only after any deletions above have already been committed
                ' by DeleteCompZip.
                ZipFile = New ZipFile(outZipFile)
            Else
                ZipFile = ZipFile.Create(outZipFile)
            End If

            ZipFile.BeginUpdate()
            Dim sFile As String
            ' The files are added in one batch between BeginUpdate and CommitUpdate. Folder parts
            ' of the paths are dropped from the entry names.
            For Each sFname In WillAdd
                If sFname <> "" Then
                    sFile = Path.GetFileName(sFname)
                    ZipFile.Add(sFname, sFile)
                End If
            Next sFname
            ZipFile.CommitUpdate()

            ZipFile.Close()

        Catch ex As Exception
            MsgBox("Zipファイル追加エラー：" & Err.Description)
            If ZipFile IsNot Nothing Then ZipFile.Close()
            Return {"AddCompZip Error:" & Err.Description & " on " & sFname}
        End Try

        Return WillAdd
    End Function


    'usage; bRet = extCompZip(extFiles, zipFile)
    Public Function extCompZip(ByVal extFiles() As String, ByVal zipFile As String) As Boolean
        ' Extracts each named entry into the folder that contains the archive, under the entry's
        ' bare file name, replacing any file already there. Data is copied through a 2048-byte
        ' buffer until Read returns 0. Returns True when at least one name was extracted. Returns
        ' False after a message box when none was, or when an exception occurs.
        Dim s As String
        Dim sFound As Boolean

        Dim zf As New ZipFile(zipFile)
        Try
            Dim zfEntryInput As ZipEntry
            Dim largeBuffer(2047) As Byte
            Dim sPath As String
            Dim sDestFile As String
            Dim sFileName As String
            Dim iLength As Integer
            Dim strm As Stream
            Dim fs As FileStream
            For Each s In extFiles
                zfEntryInput = zf.GetEntry(s)
                If zfEntryInput.Name = s Then
                    sFound = True
                    sFileName = Path.GetFileName(zfEntryInput.Name)
                    sPath = Path.GetDirectoryName(zipFile)

                    sDestFile = Path.Combine(sPath, sFileName)

                    strm = zf.GetInputStream(zfEntryInput)
                    fs = New FileStream(sDestFile, FileMode.Create, FileAccess.Write)

                    Do
                        iLength = strm.Read(largeBuffer, 0, largeBuffer.Length)
                        If iLength = 0 Then
                            Exit Do
                        End If
                        fs.Write(largeBuffer, 0, iLength)
                    Loop
                    fs.Close()
                    strm.Close()
                End If
            Next s
            zf.Close()

            If sFound = False Then
                ' After the loop, s holds the last requested name, and that is the name shown in
                ' the message.
                MsgBox("指定されたファイル """ & s & """ が見つかりません！", MsgBoxStyle.Information)
                Return False
            End If

        Catch ex As Exception
            MsgBox("Zipファイル解凍エラー：" & Err.Description)
            zf.Close()
            Return False
        End Try

        Return True

    End Function

    'usage; bRet = extCompZip(outFolder, extFiles, zipFile)
    Public Function extCompZip(ByVal desFolder As String, ByVal extFiles() As String, ByVal zipFile As String) As Boolean
        ' Does the same extraction as the other overload, but into desFolder. That folder must
        ' already exist, because a FileStream opened with FileMode.Create does not create folders.
        ' The first failing entry closes the archive and returns False.
        Dim s As String = ""
        Dim sFound As Boolean
        Dim zf As New ZipFile(zipFile)

        With desFolder
            Dim zfEntryInput As ZipEntry
            Dim largeBuffer(2047) As Byte
            Dim sPath As String
            Dim sDestFile As String
            Dim sFileName As String
            Dim iLength As Integer
            Dim strm As Stream
            Dim fs As FileStream
            For Each s In extFiles
                zfEntryInput = zf.GetEntry(s)
                If zfEntryInput.Name = s Then
                    Try
                        sFound = True
                        sFileName = Path.GetFileName(zfEntryInput.Name)
                        sDestFile = Path.Combine(desFolder, sFileName)

                        strm = zf.GetInputStream(zfEntryInput)
                        fs = New FileStream(sDestFile, FileMode.Create, FileAccess.Write)

                        Do
                            iLength = strm.Read(largeBuffer, 0, largeBuffer.Length)
                            If iLength = 0 Then
                                Exit Do
                            End If
                            fs.Write(largeBuffer, 0, iLength)
                        Loop
                        fs.Close()
                        strm.Close()
                    Catch ex As Exception
                        MsgBox("Zipファイル解凍エラー：" & Err.Description)
                        strm.Close()
                        zf.Close()
                        Return False
                    End Try
                End If
            Next s
        End With

        zf.Close()

        If sFound = False Then
            MsgBox("指定されたファイル """ & s & """ が見つかりません！", MsgBoxStyle.Information)
            Return False
        End If

        Return True
    End Function

    'usage; bRet = DeleteCompZip(delFiles, zipFile)
    Public Function DeleteCompZip(ByVal delFiles() As String, ByVal zipFile As String) As Boolean
        ' Removes the named entries in one update after checking the names against the listing
        ' from listcompZip. When that check reports a missing name, a message box is shown and the
        ' archive is not opened for update.
        Dim sAllFiles() As String = listcompZip(zipFile)
        Dim s, t As String
        Dim sFound As Boolean

        '存在チェック
        For Each s In delFiles
            For Each t In sAllFiles
                If s = t Then
                    sFound = True
                    Exit For
                End If
            Next t
            If sFound = False Then
                MsgBox("削除したいファイル """ & s & """ が見つかりません！", MsgBoxStyle.Critical)
                Return False
            End If
        Next s

        Dim zf As New ZipFile(zipFile)
        Try
            zf.BeginUpdate()
            For Each t In delFiles
                ' Delete only marks entries for removal; the archive is rewritten once, at
                ' CommitUpdate.
                zf.Delete(t)
            Next t
            zf.CommitUpdate()

            zf.Close()
        Catch ex As Exception
            MsgBox("Zipファイル追加エラー：" & Err.Description)
            zf.Close()
            Return False
        End Try

        Return True
    End Function

    'usage; strFiles = listcompZip(zipFile)
    Public Function listcompZip(ByVal zipFile As String) As String()
        ' Reads the archive sequentially with ZipInputStream and returns the names of its file
        ' entries, skipping directory entries. An archive with no files gives a one-element array
        ' holding an empty string, which DeleteAF checks for. After an exception, the names read
        ' so far are returned. Because the FileStream is opened before the Try, a missing archive
        ' throws to the caller.
        Dim s As String = ""
        Dim fs As New FileStream(zipFile, FileMode.Open, FileAccess.Read)
        Dim arrFiles() As String
        Dim fz = New ZipInputStream(fs)

        Try
            Dim entry As ZipEntry
            While True
                entry = fz.GetNextEntry()
                If entry Is Nothing Then
                    Exit While
                ElseIf entry.IsFile Then
                    s = s & entry.Name & "|"
                ElseIf entry.IsDirectory Then

                End If
            End While

            If s = "" Then
                ReDim arrFiles(0)
                arrFiles(0) = ""
            Else
                ' Mid drops the trailing "|" before the split. For example, "a.txt|b.pdf|" gives
                ' {"a.txt", "b.pdf"}.
                arrFiles = Split(Mid(s, 1, s.Length - 1), "|")
            End If

            '閉じる
            fz.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox("Zipファイル追加エラー：" & Err.Description)
            arrFiles = Split(Mid(s, 1, Math.Max(s.Length - 1, 0)), "|")
            fz.Close()
            fs.Close()
            Return arrFiles
        End Try

        Return arrFiles
    End Function

    '「名前を付けて保存」メニュー用
    Public Sub saveAttachedFile(ByVal lvAttached As ListView, ByVal zipFilePath As String)
        ' Saves exactly one selected attachment under a name the user chooses. The attachment is
        ' extracted into MemoTmp under the temp path, then copied to the dialog's file name,
        ' overwriting it. zipFilePath is given without ".zip", which is appended here. The
        ' extracted copy stays in MemoTmp.
        Dim extFiles(0) As String
        Dim sPath As String
        Dim sFilePath As String
        Dim sourceFile As String
        Dim sfd As SaveFileDialog

        sPath = Path.GetTempPath() & "MemoTmp\"

        If lvAttached.SelectedItems.Count = 0 Then
            MsgBox("名前を付けて保存したい添付ファイルが選択されてません！")
            Exit Sub
        ElseIf lvAttached.SelectedItems.Count > 1 Then
            MsgBox("名前を付けて保存したい添付ファイルは１個、選択してください！")
            Exit Sub
        End If

        If Not Directory.Exists(sPath) Then
            Directory.CreateDirectory(sPath)
        End If

        extFiles(0) = lvAttached.SelectedItems(0).Text

        extCompZip(sPath, extFiles, zipFilePath & ".zip")
        sourceFile = sPath & extFiles(0)

        sfd = New SaveFileDialog()
        sfd.FileName = lvAttached.SelectedItems(0).Text
        sfd.Filter = "すべてのファイル (*.*)|*.*"
        If sfd.ShowDialog() = DialogResult.OK Then
            ' コピー（上書き許可）
            File.Copy(sourceFile, sfd.FileName, True)
        End If
        sfd.Dispose()
    End Sub

    ''' <summary>
    ''' Adds file names to the attachment list, optionally clearing it first, and picks an icon from
    ''' the file extension.
    ''' </summary>
    Public Sub AddLV(ByVal lvX As ListView, ByVal Files() As String, ByVal bClear As Boolean)
        Dim sExt As String
        Dim i, j As Integer

        If bClear Then
            lvX.Items.Clear()
        End If

        '追加済みを排除
        For i = 0 To Files.Count - 1
            For j = 0 To lvX.Items.Count - 1
                If lvX.Items(j).Text = Path.GetFileName(Files(i)) Then
                    Files(i) = ""
                End If
            Next
        Next

        For i = 0 To Files.Count - 1
            If Files(i) <> "" Then
                Dim li As New ListViewItem
                li.Text = Path.GetFileName(Files(i))

                sExt = StrConv(Path.GetExtension(Files(i)), VbStrConv.Uppercase)

                ' Icon indices follow the order of the ListView's image list. Extensions not
                ' listed here keep the default ImageIndex of -1 and show no icon.
                Select Case sExt
                    Case ".JPG", ".PNG", ".GIF", ".BMP"
                        li.ImageIndex = 0
                    Case ".PDF"
                        li.ImageIndex = 1
                    Case ".XLS", ".XLSX"
                        li.ImageIndex = 2
                    Case ".DOC", ".DOCX"
                        li.ImageIndex = 3
                    Case ".TXT"
                        li.ImageIndex = 4
                End Select

                lvX.Items.Add(li)

            End If

        Next
    End Sub

    ''' <summary>
    ''' Opens exactly one selected attachment. It is extracted into MemoTmp and then started
    ''' according to its extension.
    ''' </summary>
    Public Sub OpenAttachedFile(ByVal lvAttached As ListView, ByVal zipFilePath As String)
        Dim extFiles(0) As String
        Dim sPath As String
        Dim sFilePath As String
        Dim sTempPath As String
        Dim sDestPath As String
        Dim memoDir As String
        Dim ExtName As String

        If lvAttached.SelectedItems.Count = 0 Then
            MsgBox("開きたい添付ファイルを１つ、選択してください！", MsgBoxStyle.Information, "添付ファイルを開く")
            Exit Sub
        ElseIf lvAttached.SelectedItems.Count > 1 Then
            MsgBox("開きたい添付ファイルは１個、選択してください！")
            Exit Sub
        End If

        sPath = Path.GetTempPath() & "MemoTmp\"
        memoDir = System.Windows.Forms.Application.UserAppDataPath

        If Not Directory.Exists(sPath) Then
            Directory.CreateDirectory(sPath)
        End If

        If lvAttached.SelectedItems.Count = 1 Then
            extFiles(0) = lvAttached.SelectedItems(0).Text

            extCompZip(sPath, extFiles, zipFilePath & ".zip")
            sFilePath = sPath & extFiles(0)
            ExtName = StrConv(Path.GetExtension(sFilePath), VbStrConv.Uppercase)

            If ExtName = ".XLS" OrElse ExtName = ".XLSX" Then
                ' Excel files are started with the /R switch, with the path in quotes so a path
                ' containing spaces stays one argument.
                System.Diagnostics.Process.Start("Excel.exe", String.Format("/R ""{0}""", sFilePath))
            ElseIf ExtName = ".DOC" OrElse ExtName = ".DOCX" Then
                ' Word files get the read-only attribute on the extracted temporary copy before
                ' they are opened.
                File.SetAttributes(sFilePath, FileAttributes.ReadOnly)
                OpenWithDesktop(sFilePath)
            Else
                OpenWithDesktop(sFilePath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected attachments after the user confirms. They are removed from the list and
    ''' from the archive. When the archive has no files left, the .zip file is deleted and the list
    ''' is hidden.
    ''' </summary>
    Public Sub DeleteAF(ByVal lvAttached As ListView, ByVal zipFilePath As String)
        Dim extFiles() As String
        Dim s As String
        Dim i As Integer
        Dim bRet As MsgBoxResult
        Dim bRet2 As String

        If lvAttached.SelectedItems.Count = 0 Then
            MsgBox("削除したい添付ファイルを選択してください！", MsgBoxStyle.Information, "添付ファイルの削除")
            Exit Sub
        Else
            bRet = MsgBox("選択された添付ファイルを削除してもいいですか？", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "添付ファイルの削除")
            If bRet = MsgBoxResult.Cancel Then Exit Sub
        End If

        ReDim extFiles(lvAttached.SelectedItems.Count - 1)
        For i = 0 To extFiles.Count - 1
            extFiles(i) = lvAttached.SelectedItems(i).Text
        Next

        ' The For loop's upper bound is evaluated only once, so the guard above handles the list
        ' getting shorter. Stepping i back rechecks the same index after the items have moved up.
        ' Each removal takes SelectedItems(0), which is the first selected item still in the list.
        For i = 0 To lvAttached.Items.Count - 1
            If i > lvAttached.Items.Count - 1 Then Exit For
            If lvAttached.Items(i).Selected Then
                lvAttached.Items.Remove(lvAttached.SelectedItems(0))
                i -= 1
                Application.DoEvents()
            End If
        Next

        DeleteCompZip(extFiles, zipFilePath & ".zip")
        extFiles = listcompZip(zipFilePath & ".zip")

        ' listcompZip returns {""} for an archive with no files, so this test detects that the
        ' last attachment is gone.
        If extFiles(0) = "" Then
            File.Delete(zipFilePath & ".zip")
            lvAttached.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' When the left mouse button starts a drag, the selected attachments are extracted into
    ''' MemoTmp. A file-drop drag of those temporary copies then starts, so a drop target receives
    ''' real files rather than archive entries.
    ''' </summary>
    Public Sub AttachedFilesDragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs, ByVal zipPath As String)
        Dim iLen As Integer
        Dim i As Integer
        Dim s As String

        If e.Button = MouseButtons.Left Then
            Dim iv As ListView = CType(sender, ListView)
            'ドラッグするアイテムの数だけ配列を作成
            Dim strFilePath(iv.SelectedItems.Count - 1) As String

            For i = 0 To iv.SelectedItems.Count - 1
                strFilePath(i) = iv.SelectedItems(i).Text
            Next

            Dim sPath As String = Path.GetTempPath() & "MemoTmp\"
            If Not Directory.Exists(sPath) Then
                Directory.CreateDirectory(sPath)
            End If

            extCompZip(sPath, strFilePath, zipPath & ".zip")

            For i = 0 To strFilePath.Count - 1
                strFilePath(i) = sPath & strFilePath(i)
            Next

            'ドラッグするデータを格納
            Dim iDragDropData As DataObject
            ' DataFormats.FileDrop needs full paths, which is why the loop above put the MemoTmp
            ' folder in front of each name.
            iDragDropData = New DataObject(DataFormats.FileDrop, strFilePath)

            'ドラッグのカーソルの種類を指定
            Dim iDragDropEffects As DragDropEffects
            iDragDropEffects = DragDropEffects.Copy

            'ドラッグ開始
            iv.DoDragDrop(iDragDropData, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' Encrypts sourceFile into destFile with RijndaelManaged, using its default key size, block
    ''' size and mode. The key and IV are both derived from the password by GenerateKeyFromPassword.
    ''' The same password therefore always gives the same key and IV, and DecryptFile can reverse
    ''' the operation with nothing else stored. The data is streamed in 1 KB pieces.
    ''' </summary>
    Public Sub EncryptFile(ByVal sourceFile As String, ByVal destFile As String, ByVal password As String)
        Dim combo As Byte()
        Dim key As Byte()
        Dim iv As Byte()

        Dim rijndael As New RijndaelManaged

        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)

        rijndael.Key = key
        rijndael.IV = iv

        Dim fsEncrypted As New FileStream(destFile, FileMode.Create, FileAccess.Write)

        Dim encryptor As ICryptoTransform
        encryptor = rijndael.CreateEncryptor()

        Dim csEncyrpted As New CryptoStream(fsEncrypted, encryptor, CryptoStreamMode.Write)

        Dim fsSource As New FileStream(sourceFile, FileMode.Open, FileAccess.Read)

        Dim buffer(1023) As Byte
        Dim iLen As Integer

        Do
            iLen = fsSource.Read(buffer, 0, buffer.Length)
            If iLen = 0 Then
                Exit Do
            End If
            csEncyrpted.Write(buffer, 0, iLen)
        Loop

        fsSource.Close()
        ' Closing the CryptoStream writes the final padded block. It has to happen before the
        ' underlying file is closed, or the last block is lost.
        csEncyrpted.Close()
        encryptor.Dispose()
        fsEncrypted.Close()

    End Sub

    ''' <summary>
    ''' Reverses EncryptFile by deriving the same key and IV from the password. With a wrong
    ''' password or damaged data, a read normally throws a CryptographicException, which
    ''' ReadSettings catches. The output file may already hold partial data at that point.
    ''' </summary>
    Public Sub DecryptFile(ByVal sourceFile As String, ByVal destFile As String, ByVal password As String)
        Dim combo As Byte()
        Dim key As Byte()
        Dim iv As Byte()

        Dim rijndael As New RijndaelManaged

        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)

        rijndael.Key = key
        rijndael.IV = iv

        Dim fsEncrypted As New FileStream(sourceFile, FileMode.Open, FileAccess.Read)
        Dim decryptor As ICryptoTransform = rijndael.CreateDecryptor()
        Dim csDecyrpted As New CryptoStream(fsEncrypted, decryptor, CryptoStreamMode.Read)
        Dim fsDestination As New FileStream(destFile, FileMode.Create, FileAccess.Write)

        Dim buffer(1023) As Byte
        Dim iLen As Integer
        ' The Finally releases all streams even when a read throws, so the files are not left
        ' open.
        Try
            Do
                iLen = csDecyrpted.Read(buffer, 0, buffer.Length)
                If iLen = 0 Then
                    Exit Do
                End If
                fsDestination.Write(buffer, 0, iLen)
            Loop

        Finally
            fsDestination.Close()
            csDecyrpted.Close()
            decryptor.Dispose()
            fsEncrypted.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Derives the key and the IV with Rfc2898DeriveBytes (PBKDF2) from the password, a fixed salt
    ''' and 1000 iterations. Changing the salt, the iteration count or the order of the two GetBytes
    ''' calls makes existing Setting.dat files unreadable.
    ''' </summary>
    Public Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key As Byte(), ByVal blockSize As Integer, ByRef iv As Byte())
        ' Rfc2898DeriveBytes requires a salt of at least eight bytes, and this text's UTF-8
        ' encoding meets that.
        Dim salt As Byte() = Encoding.UTF8.GetBytes("塩加減は必ず8バイト以上")

        Dim rfcdb As New Rfc2898DeriveBytes(password, salt)
        rfcdb.IterationCount = 1000

        ' The sizes are in bits, so RijndaelManaged's default 256-bit key takes 32 bytes. The
        ' 128-bit block size then takes the next 16 bytes, because consecutive GetBytes calls
        ' continue the same output stream.
        key = rfcdb.GetBytes(keySize \ 8)

        iv = rfcdb.GetBytes(blockSize \ 8)

    End Sub

    ''' <summary>
    ''' Resolves this machine's own name through DNS and compares the text of the first address
    ''' returned with the IP address stored in the licence. AddressList(0) throws if the lookup
    ''' returns no addresses.
    ''' </summary>
    Public Function checkPCEnv() As Boolean
        Dim myHost As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Environment.MachineName)
        Dim myIPaddress As System.Net.IPAddress = myHost.AddressList(0)
        If SettingData.License.IPAdd = myIPaddress.ToString Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns an empty string when strPW is acceptable; otherwise returns the message for the
    ''' first rule it breaks. The checks run in this order: single-byte characters only, no leading
    ''' space, no trailing space, at least minLen characters, and finally the CheckKey character
    ''' set. For example, "abc1" with minLen 6 returns the length message.
    ''' </summary>
    Public Function checkPassWord(ByVal strPW As String, ByVal minLen As Integer) As String
        Dim strPWHz As String
        Dim lenPWHz As Integer
        Dim lenPW As Integer

        strPWHz = StrConv(strPW, VbStrConv.Narrow)

        lenPW = Len(strPW)
        ' Shift_JIS stores ASCII and half-width katakana in one byte and most other characters in
        ' two. A byte count larger than the character count therefore means at least one
        ' double-byte character.
        lenPWHz = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strPW)

        If lenPW <> lenPWHz Then
            Return "全角文字が含まれています！"
        End If

        If Mid(strPW, 1, 1) = " " Then
            Return "先頭文字にはスペースを入れないでください！"
        End If

        If Right(strPW, 1) = " " Then
            Return "最後尾文字にはスペースを入れないでください！"
        End If

        If strPW.Length < minLen Then
            Return minLen & "文字以上で入力してください。"
        End If

        If Not CheckKey(strPW) Then
            Return "半角英数記号以外の文字が含まれています！"
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Sets the licence expiry to today plus iDays, stored as a yyyyMMdd string in SettingData. The
    ''' same date is also written into two separate files, one in the local app data folder and one
    ''' in the temp folder. Each file keeps the day, month and two-digit year as two-digit fields at
    ''' fixed character positions, 5-6, 9-10 and 13-14, between fixed text. getRemainDate reads
    ''' those positions back.
    ''' </summary>
    Public Sub setRemainDate(ByVal iDays As Integer)
        Dim sRD As Date = Now
        Dim sRemain As Date = sRD.AddDays(iDays)

        Dim strRem As String
        Dim workStr As String

        SettingData.License.ExpireDate = Format(sRemain, "yyyyMMdd")
        Dim swTmp As New StreamWriter(Application.LocalUserAppDataPath & "\fusiontemp.dat", False)

        workStr = Format(sRemain, "yyyyMMdd")

        ' In the first file the day is stored plus 20, the month plus 9 and the two-digit year
        ' minus 3. For example, a day of 5 becomes 25 and a month of 3 becomes 12. Each field
        ' stays two digits (day 21-51, month 10-21) as long as the two-digit year is at least 13.
        strRem = "ks14" & CStr(CDbl(Mid(workStr, 7, 2)) + 20) & "07" & CStr(CDbl(Mid(workStr, 5, 2)) + 9) & "61" & CStr(CDbl(Mid(workStr, 3, 2)) - 3) & "19"
        swTmp.WriteLine(strRem)
        swTmp.Close()

        swTmp = New StreamWriter(Path.GetTempPath() & "\av15gbd879mp7g.tmp", False)

        ' The second file uses other offsets: the day plus 10, the month plus 11 and the two-digit
        ' year minus 2. This keeps every field two digits wide, as the fixed positions require.
        strRem = "js20" & CStr(CDbl(Mid(workStr, 7, 2)) + 10) & "09" & CStr(CDbl(Mid(workStr, 5, 2)) + 11) & "49" & CStr(CDbl(Mid(workStr, 3, 2)) - 2) & "19"
        swTmp.WriteLine(strRem)
        swTmp.Close()

    End Sub


    ''' <summary>
    ''' Returns the whole days left before the earliest of three expiry dates: the one in
    ''' SettingData and the two rebuilt from setRemainDate's files. A date changed in only one place
    ''' therefore does not extend the result.
    ''' </summary>
    Public Function getRemainDate() As Integer
        Dim RetDate As Date
        Dim Remain As TimeSpan
        Dim data As String
        Dim regDate As String = SettingData.License.ExpireDate
        Dim MinDate As Integer
        Dim fusionDate As String
        Dim jusugaDate As String


        If File.Exists(Application.LocalUserAppDataPath & "\fusiontemp.dat") Then
            Dim srTmp As New StreamReader(Application.LocalUserAppDataPath & "\fusiontemp.dat")
            data = srTmp.ReadToEnd
            srTmp.Close()

            ' Reverses the first file's layout by position. The year is characters 13-14 plus 3,
            ' with "20" in front; the month is 9-10 minus 9 and the day is 5-6 minus 20, each
            ' padded to two digits. The result is a yyyyMMdd string.
            fusionDate = "20" & CStr(CDbl(Mid(data, 13, 2)) + 3) & Format((CDbl(Mid(data, 9, 2)) - 9), "00") & Format((CDbl(Mid(data, 5, 2)) - 20), "00")

        End If
        If File.Exists(Path.GetTempPath() & "\av15gbd879mp7g.tmp") Then
            Dim srTmp As New StreamReader(Path.GetTempPath() & "\av15gbd879mp7g.tmp")
            data = srTmp.ReadToEnd
            srTmp.Close()

            ' Same as above for the second file, subtracting its own offsets: plus 2 for the year,
            ' minus 11 for the month and minus 10 for the day.
            jusugaDate = "20" & CStr(CDbl(Mid(data, 13, 2)) + 2) & Format((CDbl(Mid(data, 9, 2)) - 11), "00") & Format((CDbl(Mid(data, 5, 2)) - 10), "00")

        End If

        MinDate = CInt(regDate)

        If fusionDate < MinDate Then MinDate = CInt(fusionDate)
        If jusugaDate < MinDate Then MinDate = CInt(jusugaDate)

        ' The yyyyMMdd number is rebuilt as yyyy/MM/dd so DateValue can parse it.
        data = Mid(CStr(MinDate), 1, 4) & "/" & Mid(CStr(MinDate), 5, 2) & "/" & Mid(CStr(MinDate), 7)

        RetDate = DateValue(data)
        ' RetDate is at midnight and TimeSpan.Days drops the fractional part. With Now at 10:00 on
        ' the expiry day the span is -10 hours, so the result is 0. It is also 0 at 10:00 the day
        ' before, and 1 two days before.
        Remain = RetDate.Subtract(Now)

        Return Remain.Days

    End Function

    ''' <summary>
    ''' Returns True only for a non-empty string made entirely of ASCII letters, digits, ASCII
    ''' punctuation and the yen sign. The ranges !-/, :-@, [-` and {-~ cover the punctuation but not
    ''' the space character, so any space makes the result False.
    ''' </summary>
    Public Function CheckKey(ByVal strText As String) As Boolean

        If String.IsNullOrEmpty(strText) Then
            Return False
        End If

        Dim ret As Boolean = System.Text.RegularExpressions.Regex.IsMatch(strText, "^[a-zA-Z0-9!-/:-@¥[-`{-~]+$")

        Return System.Text.RegularExpressions.Regex.IsMatch(strText, "^[a-zA-Z0-9!-/:-@¥[-`{-~]+$")
    End Function

    Public Function checkMailAdd(ByVal sMail As String) As Boolean
        ' This is a simple pattern check, case-insensitive because of IgnoreCase: a local part,
        ' "@", a domain, and a final part of two to four letters. A final part of five letters or
        ' more is rejected.
        Dim ret As Boolean = System.Text.RegularExpressions.Regex.IsMatch(sMail, "^[A-Z0-9._%+-]+@[A-Z0-9.-]+\.[A-Z]{2,4}$", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If ret Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Sorts objects by a member named filePath in ascending order, using StrComp with text
    ''' comparison, so case is ignored. The member is accessed late-bound, so the items must have a
    ''' filePath member.
    ''' </summary>
    Public Class MyCompNameAsc2
        Implements System.Collections.IComparer
        Private _column As Integer
        'ソートする列番号を指定できるようにする
        Public Sub New(ByVal col As Integer)
            _column = col
        End Sub

        ''' <summary>
        ''' The column given to the constructor is stored, but the comparison always uses filePath.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim mx As String = x.filePath
            Dim my As String = y.filePath
            ' 名前を比較する
            Return StrComp(mx, my, CompareMethod.Text)
        End Function
    End Class

    ''' <summary>
    ''' Works like MyCompNameAsc2, but swaps the arguments to StrComp to give descending order.
    ''' </summary>
    Public Class MyCompNameDes2
        Implements System.Collections.IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim mx As String = x.filePath
            Dim my As String = y.filePath
            ' 名前を比較する
            Return StrComp(my, mx, CompareMethod.Text)
        End Function
    End Class
    ''' <summary>
    ''' Compares ListViewItem objects by the text of one subitem, as a string, a number or a date.
    ''' The result is reversed for descending order and is 0 for SortOrder.None.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements System.Collections.IComparer

        Private _column As Integer
        ' 並び替える列番号
        Private _order As SortOrder
        ' 並び順
        Private _columnModes As ComparerMode()
        ' 各列の比較方法を指定するための配列
        Private _mode As ComparerMode
        ' 既定の比較方法を指定する

        Public Property Column() As Integer
            Get
                Return _column
            End Get
            Set(ByVal value As Integer)
                ' これから並び替えようとしている列が、前回と同じか調べる
                If _column = value Then
                    ' 前回と同じなら、列の表示順序を逆にする
                    If _order = SortOrder.Ascending Then
                        ' Setting the same column again flips between ascending and descending
                        ' order. For example, column 2 ascending becomes descending when column 2
                        ' is set again. Setting a different column keeps the current order.
                        _order = SortOrder.Descending
                    ElseIf _order = SortOrder.Descending Then
                        _order = SortOrder.Ascending
                    End If
                End If

                ' 前回と異なる場合は、列番号を保存する
                ' 前回と同じ場合は、変更してもしなくても影響はない
                _column = value
            End Set
        End Property

        Public Property Order() As SortOrder
            Get
                Return _order
            End Get
            Set(ByVal value As SortOrder)
                _order = value
            End Set
        End Property

        Public Property Mode() As ComparerMode
            Get
                Return _mode
            End Get
            Set(ByVal value As ComparerMode)
                _mode = value
            End Set
        End Property

        Public WriteOnly Property ColumnModes() As ComparerMode()
            Set(ByVal value As ComparerMode())
                _columnModes = value
            End Set
        End Property

        ''' <summary>
        ''' Starts with the given column, order and comparison mode.
        ''' </summary>
        Public Sub New(ByVal col As Integer, _
        ByVal ord As SortOrder, ByVal cmod As ComparerMode)
            ' 初期化
            _column = col
            _order = ord
            _mode = cmod
        End Sub

        ''' <summary>
        ''' The defaults are column 0, ascending order and string comparison.
        ''' </summary>
        Public Sub New()
            ' 初期化
            _column = 0
            _order = SortOrder.Ascending
            _mode = ComparerMode.String
        End Sub

        Public Enum ComparerMode
            ' 比較方法の列挙型
            [String]
            [Integer]
            DateTime
        End Enum

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            If inListView = True Then
                ' Returns Nothing from an Integer function, which gives 0, so every pair counts as
                ' equal while inListView is True.
                Return Nothing
            End If
            Dim result As Integer = 0
            Select Case _mode
                Case ComparerMode.String
                    Dim itemx As ListViewItem = DirectCast(x, ListViewItem)
                    Dim itemy As ListViewItem = DirectCast(y, ListViewItem)
                    ' String.Compare uses the current culture's rules.
                    result = String.Compare(itemx.SubItems(_column).Text, itemy.SubItems(_column).Text)

                Case ComparerMode.Integer
                    Dim itemx As ListViewItem = DirectCast(x, ListViewItem)
                    Dim itemy As ListViewItem = DirectCast(y, ListViewItem)
                    ' Text containing "(" is treated as size_disp output and converted with
                    ' convLong. Any other text must be a plain integer, or Integer.Parse throws.
                    If InStr(itemx.SubItems(_column).Text, "(") <> 0 Then
                        Dim s1 As Long = convLong(itemx.SubItems(_column).Text)
                        Dim s2 As Long = convLong(itemy.SubItems(_column).Text)
                        result = s1 - s2
                    Else

                        result = Integer.Parse(itemx.SubItems(_column).Text) - Integer.Parse(itemy.SubItems(_column).Text)
                    End If
                Case ComparerMode.DateTime
                    Dim itemx As ListViewItem = DirectCast(x, ListViewItem)
                    Dim itemy As ListViewItem = DirectCast(y, ListViewItem)

                    ' xとyを比較する
                    result = DateTime.Compare(DateTime.Parse(itemx.SubItems(_column).Text), DateTime.Parse(itemy.SubItems(_column).Text))

            End Select

            ' Negating the result reverses the order for descending sorts. SortOrder.None makes
            ' every pair equal.
            If _order = SortOrder.Descending Then
                result = -result
            ElseIf _order = SortOrder.None Then
                result = 0
            End If
            Return result
        End Function

        ''' <summary>
        ''' Turns text such as "1.50 (KB)" back into a number by splitting at " (" and multiplying
        ''' by powers of 1000 for the unit. For example, "1.50 (KB)" gives 1500. Text whose suffix
        ''' is none of the four units returns 0.
        ''' </summary>
        Private Function convLong(ByVal sfileSize As String) As Long

            Dim lRet As Long
            Dim p As Integer
            Dim sExt As String

            p = InStr(sfileSize, " (")
            sExt = Mid(sfileSize, p)

            If sExt = " (B)" Then
                lRet = CLng(Mid(sfileSize, 1, p - 1))
            ElseIf sExt = " (KB)" Then
                lRet = CLng(Mid(sfileSize, 1, p - 1) * 1000)
            ElseIf sExt = " (MB)" Then
                lRet = CLng(Mid(sfileSize, 1, p - 1) * 1000 * 1000)
            ElseIf sExt = " (GB)" Then
                lRet = CLng(Mid(sfileSize, 1, p - 1) * 1000 * 1000 * 1000)
            End If

            Return lRet

        End Function

    End Class


    ''' <summary>
    ''' Licence data saved inside SettingDt through its License field. ExpireDate holds a yyyyMMdd
    ''' string that getRemainDate converts with CInt. IPAdd is the text that checkPCEnv compares
    ''' with this machine's first address.
    ''' </summary>
    Public Structure LicCond
        Public Level As Integer
        Public LicKey As String
        Public OSVersion As String
        Public CPUName As String
        Public UserName As String
        Public IPAdd As String
        Public RegDate As String
        Public ExpireDate As String
        Public VectorID As String
        Public MailAdrs As String
        Public Waiting As Boolean
    End Structure

    ''' <summary>
    ''' Holds a font's name and size so they can be saved with the settings. newMemoFontstr below
    ''' has the same shape.
    ''' </summary>
    Public Structure mainMemoFontstr
        Public Name As String
        Public Size As Single
    End Structure

    Public Structure newMemoFontstr
        Public Name As String
        Public Size As Single
    End Structure
End Module
