''' <summary>
''' Holds shared state for a file/folder processing program and two helpers that work on it.
''' Multi_Scan reads Mscan_Txt, Mscan_Bef, Mscan_Aft, Mscan_Cnt and Mscan_Repl, and reports its
''' result through SwAri and Mscan_Txt. Set_GomibakoDir makes sure the folder in GomibakoDir exists,
''' then changes GomibakoDir to a new time-stamped subfolder inside it.
''' </summary>
Module Module1
    Public GomibakoDir As String

   Public SvFol()As String
    Public ISvFol As Long
   
    Public SaveFolder As String
    Public Dev As String
    Public Swf As Integer 'swich force

    Public DirSv As String
    Public Wq() As String
    Public Drs() As String
    Public W As String

    Public Stack() As String
    Public Istack As Integer
    Public IstackF As Integer
    Public Fnm() As String
    Public IFnm As Long

    Public Wfol As String
    Public Wfl As String
    Public WflAft As String
    Public Wf As String
    Public ChngFnm() As String
    Public SwReflesh As Boolean
    Public SwDuplFuka As Boolean
    Public Swd As Boolean 'duplicate fuka
    Public i As Long
    Public j As Long 'j stack

    Public NewFuka As Integer
    Public CntWqq As Integer
    Public CntConv As Integer

    Public SaveScanF As String
    Public SaveReplF As String
    Public SaveScanD As String
    Public SaveReplD As String

    Public SavePreSuf As String

    Public Mscan_Bef() As String 'index
    Public Mscan_Aft() As String 'index
    Public Mscan_Txt As String
    Public Mscan_Cnt As String
    Public Mscan_opt As Boolean
    Public SwAri As Boolean
    Public Mscan_Repl As Boolean
    Public Sub Multi_Scan()
        Dim Ind As Integer
        Dim IAr As Integer
        Dim ii As Integer
        Dim Scnt As Integer
        W = Mscan_Txt
        Scnt = 0
        ' Mscan_Cnt is a String holding the last index, so Mscan_Bef needs entries 0 to Mscan_Cnt;
        ' each replacement works on W as already changed by earlier pairs.
        For ii = 0 To Mscan_Cnt
            Ind = 0
            Ind = W.IndexOf(Mscan_Bef(ii))
            If Ind <> -1 Then
                Scnt += 1
                If Mscan_Repl = True Then
                    ' A one-element Mscan_Aft applies to every pattern: with Bef {"a","b"} and Aft
                    ' {"x"}, both become "x".
                    If UBound(Mscan_Aft) = 0 Then
                        IAr = 0
                    Else
                        IAr = ii
                    End If
                    W = W.Replace(Mscan_Bef(ii), Mscan_Aft(IAr))
                End If
            End If
        Next
        ' Only when every pattern was found is the text kept; SwAri is never set False here, so
        ' callers must clear it.
        If Scnt = Mscan_Cnt + 1 Then
            SwAri = True
            Mscan_Txt = W
        End If

    End Sub

    Public Sub Set_GomibakoDir()
        On Error GoTo Ere

        If Not (System.IO.Directory.Exists(GomibakoDir)) Then
            System.IO.Directory.CreateDirectory(GomibakoDir)
        End If
      ' Errors from here on are not caught by Ere and go to the caller.
      On Error GoTo 0
        Dim StrDateTime As String

        ' The text form of Now() depends on culture settings, so the folder name is built from
        ' whatever separators appear.
        StrDateTime = Now()
        StrDateTime = StrDateTime.Replace("/", "")
        StrDateTime = StrDateTime.Replace(":", "")
        StrDateTime = StrDateTime.Replace(" ", "_")
        ' GomibakoDir is replaced, so a second call nests a new folder inside the first one.
        GomibakoDir = GomibakoDir & "\" & StrDateTime

        If Not (System.IO.Directory.Exists(GomibakoDir)) Then
            System.IO.Directory.CreateDirectory(GomibakoDir)
        End If
        Exit Sub
Ere:
        MsgBox("ゴミ箱フォルダが作成できません。装置番号は正しいですか。電源は入っていますか　？")
        MsgBox("トラブルの原因を取り除いてください")
        Resume Next
    End Sub
End Module
