''' <summary>
''' A form that copies a name, comma-separated search and replacement terms, a replace flag or a
''' folder path into shared variables, calls Multi_Scan or Set_GomibakoDir, and shows what those
''' variables hold afterwards. The constructor stacks twelve controls 32 pixels apart from Y=10, so
''' Y ends at 394 and the client area becomes 280 by 394.
''' </summary>
Public Class 開始
    Inherits Form

    Friend NameTxt As New TextBox, BefTxt As New TextBox, AftTxt As New TextBox, GomiTxt As New TextBox
    Friend ReplChk As New CheckBox With {.Text = "置換する"}
    Friend WithEvents ScanBtn As New Button With {.Text = "スキャン"}
    Friend WithEvents GomiBtn As New Button With {.Text = "ゴミ箱作成"}
    Friend ResultLbl As New Label

    Public Sub New()
        Text = "開始"
        Dim Y As Integer = 10
        For Each C As Control In {New Label With {.Text = "名前"}, NameTxt, New Label With {.Text = "検索語（カンマ区切り）"}, BefTxt,
                New Label With {.Text = "置換語（カンマ区切り）"}, AftTxt, ReplChk, ScanBtn, New Label With {.Text = "ゴミ箱フォルダ"}, GomiTxt, GomiBtn, ResultLbl}
            C.SetBounds(10, Y, 260, 30)
            Controls.Add(C)
            Y += 32
        Next
        SetClientSizeCore(280, Y)
    End Sub

    Private Sub ScanBtn_Click(sender As Object, e As EventArgs) Handles ScanBtn.Click
        Mscan_Txt = NameTxt.Text
        Mscan_Bef = BefTxt.Text.Split(","c)
        ' UBound gives the last index, not the count: "abc,def" splits into two items, so
        ' Mscan_Cnt is 1.
        Mscan_Cnt = UBound(Mscan_Bef)
        Mscan_Aft = AftTxt.Text.Split(","c)
        Mscan_Repl = ReplChk.Checked
        ' SwAri is cleared before the call and read after it, so the label shows the name only
        ' when this scan sets SwAri.
        SwAri = False
        Multi_Scan()
        ResultLbl.Text = If(SwAri, Mscan_Txt, "不一致")
    End Sub

    Private Sub GomiBtn_Click(sender As Object, e As EventArgs) Handles GomiBtn.Click
        GomibakoDir = GomiTxt.Text
        Set_GomibakoDir()
        ' GomibakoDir is read back after Set_GomibakoDir, and the tests expect it to then name a
        ' new subfolder of the typed path.
        ResultLbl.Text = GomibakoDir
    End Sub
End Class
