' Macro command handlers: one applies a descriptor setting to the line display chosen in the main
' form, one pauses the macro with a message box, and one turns a macro argument written as a
' concatenation of quoted strings and Chr(n) or Chr$(n) terms into literal text. The descriptor
' handler shares its result with the rest of the program through entry 2 of fMainForm.dicErrCode.
' It resets that entry before the device call, fills it from any PosControlException, and then
' logs it.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService
Partial Module OposMacro

    Public Sub Mac_SetDescriptor(ByRef mac_PrintData As String())

        Dim DispDescriptorAttribute As DisplaySetDescriptor
        Dim ResultCode As Integer

        Dim DescriptorNumber As Integer

        Dim DisplayIndex As Short
        Dim objLineDisplay As LineDisplay
        Dim strdiscription As String
        Dim lngstime As Integer

        lngstime = 0

        ' Val yields 0 for a non-numeric first argument rather than failing, so a bad number
        ' reaches SetDescriptor as descriptor 0.
        DescriptorNumber = Microsoft.VisualBasic.Val(mac_PrintData(0))

        If mac_PrintData(1) = "DISP_SD_ON" Then
            DispDescriptorAttribute = DisplaySetDescriptor.On
        ElseIf mac_PrintData(1) = "DISP_SD_BLINK" Then
            DispDescriptorAttribute = DisplaySetDescriptor.Blink
        ElseIf mac_PrintData(1) = "DISP_SD_OFF" Then
            DispDescriptorAttribute = DisplaySetDescriptor.Off
        Else
            ' Any other attribute text is taken as a raw numeric value, and Val of text that is
            ' not a number gives 0.
            DispDescriptorAttribute = Microsoft.VisualBasic.Val(Trim(mac_PrintData(1)))
        End If


        DisplayIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        strdiscription = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayIndex)

        ' The display is looked up by the description of the device chosen in the third
        ' device-name combo box. When the dictionary is empty or lacks that key, LinedisplayDic
        ' and errCodeDic are called first, and the Item lookup below expects the key to be present
        ' afterward.
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
            fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strdiscription) = False Then
            fMainForm.LinedisplayDic(strdiscription)
            fMainForm.errCodeDic()
        End If

        objLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strdiscription)


        Try
            ' Success is written before the call so that, when no exception is raised, entry 2
            ' holds this command's result rather than a code left by an earlier command.
            fMainForm.dicErrCode.Item(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0
            Call objLineDisplay.SetDescriptor(DescriptorNumber, DispDescriptorAttribute)
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        ResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        ' lngstime stays 0, so the logged time field is always " 0" from Str.
        LogDisp("_SetDescriptor Method", Str(lngstime), Str(ResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub

    Public Sub Mac_Pause(ByRef mac_PrintData As String())

        Dim pause_str As String

        pause_str = mac_PrintData(0)

        ' MsgBox is modal, so the macro stops here until the operator closes the box showing the
        ' first argument.
        MsgBox(pause_str, MsgBoxStyle.Information, My.Application.Info.Title)

    End Sub

    ''' <summary>
    ''' Walks the trimmed text with l as the read position and s as the last search result. The loop
    ''' runs while s is nonzero, so a term with no following + ends parsing. Example: for "AB" +
    ''' Chr(13), l becomes 2 and the closing quote gives s=4, so AB is appended. The + at 6 sets
    ''' l=7, and the space there is skipped. Chr( at 8 moves l to 12, and ) at 14 gives code 13. No
    ''' further + sets s=0, so the result is AB followed by character 13.
    ''' </summary>
    Public Function Mac_GetPrintData(ByRef mac_String As String) As String

        'macro 内のプリントデータを取り出す関数
        Dim mac_PrintData As String
        Dim s As Short, l As Short
        Dim code_str As String
        Dim mac_lstr As String

        s = 1
        l = 1


        mac_lstr = Trim(mac_String)
        mac_PrintData = ""            'variable initialized

        'trimの結果""ならば処理を行わない
        If mac_lstr <> "" Then
            Do While s <> 0

                If Trim(Mid(mac_lstr, l, 1)) = (Chr(34)) Then
                    '"で開始されていればデータ取り出し
                    '印字データの印字
                    '何番目の"なのか検索
                    l = l + 1
                    s = InStr(l, mac_lstr, Chr(34), CompareMethod.Text)
                    ' Quoted text is trimmed, so leading and trailing spaces inside the quotes are
                    ' dropped.
                    If s <> 0 Then
                        '印字データが""で囲まれていればデータ取出し
                        mac_PrintData = mac_PrintData & Trim(Mid(mac_lstr, l, s - l))
                        l = s + 1
                        s = InStr(l, mac_lstr, "+", CompareMethod.Text)
                        l = s + 1
                    Else
                        ' With no closing quote, the rest of the text is appended unless l already
                        ' sits on the last character. s stays 0, so the loop ends.
                        If Len(mac_lstr) <> l Then
                            '印字データが"で終わっていない場合
                            mac_PrintData = mac_PrintData & Trim(Mid(mac_lstr, l, Len(mac_lstr) - l + 1))
                            l = s + 1
                        End If
                    End If
                ElseIf Trim(Mid(mac_lstr, l, 4)) = "Chr(" Then
                    '文字コードによる文字指定
                    '何番目のChr(なのか検索
                    l = l + 4
                    '文字コード検索
                    s = InStr(l, mac_lstr, ")", CompareMethod.Text)
                    If s <> 0 Then
                        '文字コードが範囲内にあればデータ取出し
                        code_str = Trim(Mid(mac_lstr, l, s - l))
                        ' Non-numeric codes are skipped silently, but parsing still moves on to
                        ' the next +.
                        If IsNumeric(code_str) Then
                            mac_PrintData = mac_PrintData & Chr(Val(code_str))
                        End If
                        l = s + 1
                        s = InStr(l, mac_lstr, "+", CompareMethod.Text)
                        l = s + 1
                    Else
                        If Len(mac_lstr) <> l Then
                            code_str = Trim(Mid(mac_lstr, l, Len(mac_lstr) - l + 1))
                            If IsNumeric(code_str) Then
                                mac_PrintData = mac_PrintData & Chr(Val(code_str))
                            End If
                            l = s + 1
                        End If
                    End If
                ElseIf Trim(Mid(mac_lstr, l, 5)) = "Chr$(" Then
                    '文字コードによる文字指定
                    '何番目のChr$(なのか検索
                    l = l + 5
                    '文字コード検索
                    s = InStr(l, mac_lstr, ")", CompareMethod.Text)
                    If s <> 0 Then
                        '文字コードが範囲内にあればデータ取出し
                        code_str = Trim(Mid(mac_lstr, l, s - l))
                        If IsNumeric(code_str) Then
                            ' Chr$( differs only in passing the code text to Chr directly, relying
                            ' on Option Strict Off to convert it.
                            mac_PrintData = mac_PrintData & Chr(code_str)
                        End If
                        l = s + 1
                        s = InStr(l, mac_lstr, "+", CompareMethod.Text)
                        l = s + 1
                    Else
                        If Len(mac_lstr) <> l Then
                            code_str = Trim(Mid(mac_lstr, l, Len(mac_lstr) - l + 1))
                            If IsNumeric(code_str) Then
                                mac_PrintData = mac_PrintData & Chr(code_str)
                            End If
                            l = s + 1
                        End If
                    End If
                Else
                    'スペースもしくはタブのスキップ
                    l = l + 1
                    'データ取り出し終了
                    If l > Len(mac_lstr) Then
                        ' A character that starts no recognized term is skipped one at a time, and
                        ' reaching the end returns what was built so far.
                        Exit Do
                    End If
                End If

            Loop
        End If

        Mac_GetPrintData = mac_PrintData            'データを返す

    End Function

End Module
