''' <summary>
''' UI tests that fill the form's controls, click its buttons and check the result label against the
''' expected name handling and folder creation.
''' </summary>
Public Class 開始Tests

    ''' <summary>
    ''' The cases expect one replacement term to serve every search term, an unticked box to leave
    ''' the name as typed, and any absent term to give 不一致.
    ''' </summary>
    <Theory>
    <InlineData("abc,def", "X,Y", True, "X_Y_X")>
    <InlineData("abc,def", "X", True, "X_X_X")>
    <InlineData("abc,def", "X", False, "abc_def_abc")>
    <InlineData("abc,zzz", "X", True, "不一致")>
    Public Sub ScanShowsReplacedNameOrNoMatch(Terms As String, Repl As String, Replace As Boolean, Expected As String)
        Using F As New RenameChan.開始
            ' The form is shown first because PerformClick only raises Click on a button that can
            ' be selected.
            F.Show()
            F.NameTxt.Text = "abc_def_abc"
            F.BefTxt.Text = Terms
            F.AftTxt.Text = Repl
            F.ReplChk.Checked = Replace
            F.ScanBtn.PerformClick()
            Assert.Equal(Expected, F.ResultLbl.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GomiBtnMakesOneTimestampedFolder()
        ' A random temp folder keeps runs apart, and it is deleted recursively after the form is
        ' disposed.
        Dim Dir = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Using F As New RenameChan.開始
            F.Show()
            F.GomiTxt.Text = Dir
            F.GomiBtn.PerformClick()
            Dim Subs = IO.Directory.GetDirectories(Dir)
            Assert.Equal(1, Subs.Length)
            Assert.Equal(Dir & "\" & IO.Path.GetFileName(Subs(0)), F.ResultLbl.Text)
        End Using
        IO.Directory.Delete(Dir, True)
    End Sub
End Class
