''' <summary>
''' Edits a space-separated tag string. Load lists each word of AllTags as a choice and shows the
''' current Tags, and picking a choice appends it to the text box. btnOK stores the formingStr
''' result in Tags and sets done True, while Cancel sets done False and leaves Tags unchanged.
''' </summary>
Public Class frmEditTag
    Public Tags As String
    Public done As Boolean

    Private Sub frmEditTag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim tgs As String()
        ' Consecutive spaces in AllTags yield empty entries, which are added to the choices too.
        tgs = Split(AllTags, " ")
        For i = 0 To tgs.Length - 1
            comboxTags.Items.Add(tgs(i))
        Next
        tboxTags.Text = Tags

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Tags = formingStr(tboxTags.Text)
        done = True

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        done = False

        Me.Close()
    End Sub

    Private Sub comboxTags_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxTags.SelectedIndexChanged
        Dim tgs As String()
        Dim i As Integer

        ' A tag already present as a word (between half- or full-width spaces) is not added twice.
        tgs = Split(Replace(tboxTags.Text, "　", " "), " ")
        For i = 0 To tgs.Length - 1
            If comboxTags.Text = tgs(i) Then Exit Sub  '既に入力済の場合は加えない。
        Next

        If tboxTags.Text = "" Then
            tboxTags.Text = comboxTags.Text
        Else
            tboxTags.Text = tboxTags.Text + " " + comboxTags.Text
        End If

    End Sub
End Class
