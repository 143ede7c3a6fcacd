' Prints rotated text on a point-of-service printer through the POS for .NET PosPrinter class,
' using settings from the printer form. Each routine takes the printer named by the form's device
' combo box and has the main form create it on first use. It then issues a chain of RotatePrint
' and PrintNormal calls. Each call follows one pattern: clear the shared error slot dicErrCode(0),
' make the call, copy ErrorCode and ErrorCodeExtended from any PosControlException into that slot,
' then pass the code to OposResult with the method's name. Both routines request Normal rotation
' before they finish, and Option Strict Off allows the implicit narrowing used later, such as the
' Double limit of the paper-cut loop.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService
''' <summary>
''' Declares no fields; the printer objects, device lists and error slot it uses all live on the
''' main form and its printer form.
''' </summary>
Module OposPrinterRotatePrint
	
	'==========================================
	'RotatePrint
    Public Sub OPOS_PRINTER_ROTATEPRINT1()
        ' Enters the rotation picked on the form, prints one line of the form's text with the
        ' picked styles as UnifiedPOS escape sequences, then leaves rotation; a failed call does
        ' not stop the routine, and each later call's result replaces the stored one.
        Dim nPosPrinterIndex As Short
        nPosPrinterIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        Dim nRotate As Integer
        Dim pPosPrinter As PosPrinter
        Dim sDeviceName As String

        ' The combo's selected position is used directly as the key into dicPrinterlist, so the
        ' combo's item order has to match that list's keys.
        sDeviceName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist.Item(nPosPrinterIndex)

        '登録されているプリンタがない、またはまだPosCommonが生成されていないなら
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(sDeviceName) = False Then
            ' The printer map is filled lazily: when it is empty or lacks this name, the main form
            ' builds the printer entry and the error-code table here, before the lookup below
            ' reads the map and the error slot is written.
            OposModule.fMainForm.posPrinterDic(sDeviceName)
            OposModule.fMainForm.errCodeDic()
        End If

        pPosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter.Item(sDeviceName)

        ' sLine collects the escape prefixes (ESC is ChrW(27)); each option below is put in front
        ' of what is already there, so the option checked last ends up first in the line.
        Dim sLine As String
        sLine = ""

        'キャラクタリスティックの設定
        If OposModule.fMainForm.frmOposPrinter.optRpNormal.Checked = True Then
            ' One of four integers is picked from the radio buttons and later cast to
            ' PrintRotation; with optRpR90 checked, 257 is passed, and if no button is checked
            ' nRotate keeps its default of 0.
            nRotate = 1
        ElseIf OposModule.fMainForm.frmOposPrinter.optRpR90.Checked = True Then
            nRotate = 257
        ElseIf OposModule.fMainForm.frmOposPrinter.optRpL90.Checked = True Then
            nRotate = 258
        ElseIf OposModule.fMainForm.frmOposPrinter.optRp180.Checked = True Then
            nRotate = 259
        End If

        ' The slot is zeroed before the call so that, when no exception is raised, the code
        ' reported below is 0 and not a leftover from an earlier call.
        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' The station stays in the rotation set here until the Normal call at the end of this
            ' routine, so the PrintNormal below is printed rotated.
            pPosPrinter.RotatePrint(OposModule.PrintStation, CType(nRotate, PrintRotation))
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try


        ' Only ResultCode is handed to OposResult; ResultCodeExtended is kept in the slot but not
        ' passed here.
        OposReturnValueResulCode.OposResult("PRN", "RotatePrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        ''下線
        If OposModule.fMainForm.frmOposPrinter.chkUnderLine.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' Worked order: with underline, bold, standard size and centering checked, the string
            ' grows to ESC|2uC, then ESC|bC ESC|2uC, then ESC|1C ESC|bC ESC|2uC, and finally
            ' ESC|cA ESC|1C ESC|bC ESC|2uC, so alignment is sent first and underline last before
            ' the text.
            sLine = ChrW(27) & "|2uC" & sLine
        End If

        '強調
        If OposModule.fMainForm.frmOposPrinter.chkBold.CheckState = System.Windows.Forms.CheckState.Checked Then
            sLine = ChrW(27) & "|bC" & sLine
        End If
        '斜体
        If OposModule.fMainForm.frmOposPrinter.chkItalic.CheckState = System.Windows.Forms.CheckState.Checked Then
            sLine = ChrW(27) & "|iC" & sLine
        End If
        '標準
        If OposModule.fMainForm.frmOposPrinter.optChrSizeStandard.Checked = True Then
            ' The size radios are exclusive: only the first checked one in this chain adds a
            ' prefix, while the custom branch can add both a width and a height sequence.
            sLine = ChrW(27) & "|1C" & sLine
            '横2倍
        ElseIf OposModule.fMainForm.frmOposPrinter.opt2xHorizontal.Checked = True Then
            sLine = ChrW(27) & "|2C" & sLine
            '縦2倍
        ElseIf OposModule.fMainForm.frmOposPrinter.opt2xVertical.Checked = True Then
            sLine = ChrW(27) & "|3C" & sLine
            '2倍
        ElseIf OposModule.fMainForm.frmOposPrinter.opt2xBoth.Checked = True Then
            sLine = ChrW(27) & "|4C" & sLine
            '指定
        ElseIf OposModule.fMainForm.frmOposPrinter.optChrSize.Checked = True Then
            '水平拡大指定
            If OposModule.fMainForm.frmOposPrinter.chkHMagnification.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' Val reads the leading number of the combo text and CStr turns it back into
                ' digits, so "3" yields ESC|3hC and text with no leading digits yields ESC|0hC;
                ' the vertical prefix is added afterwards, so it ends up before the horizontal
                ' one.
                sLine = ChrW(27) & "|" & CStr(Val(OposModule.fMainForm.frmOposPrinter.cmbHMagnification.Text)) & "hC" & sLine
            End If
            '垂直拡大指定
            If OposModule.fMainForm.frmOposPrinter.chkVMagnification.CheckState = System.Windows.Forms.CheckState.Checked Then
                sLine = ChrW(27) & "|" & CStr(Val(OposModule.fMainForm.frmOposPrinter.cmbVMagnification.Text)) & "vC" & sLine
            End If
        End If
        '右端前列
        If OposModule.fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True Then
            ' Alignment is added last, so it lands at the very start of the line; the left choice
            ' sends ESC|N, the UnifiedPOS normal sequence, ahead of the size and style prefixes
            ' that follow it.
            sLine = ChrW(27) & "|rA" & sLine
            '中央前列
        ElseIf OposModule.fMainForm.frmOposPrinter.optCentering.Checked = True Then
            sLine = ChrW(27) & "|cA" & sLine
            '左端前列
        ElseIf OposModule.fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True Then
            sLine = ChrW(27) & "|N" & sLine
        End If

        ' The user text goes after every prefix and no line ending is added, so the printed line
        ' ends wherever the text itself ends.
        sLine = sLine & OposModule.fMainForm.frmOposPrinter.txtPrint.Text

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, sLine)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Setting Normal closes rotated mode; this call runs even when the first RotatePrint
            ' or the PrintNormal failed.
            pPosPrinter.RotatePrint(OposModule.PrintStation, PrintRotation.Normal)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "RotatePrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

    End Sub

    '==========================================
    '0005-IssuesRotation
    Public Sub OPOS_PRINTER_ROTATEPRINT2()
        ' Prints a fixed sideways delivery ticket: a rotated header block, a boxed map area sized
        ' from the printer's sideways limits, then a feed up to the cutter; apart from the device
        ' choice it reads nothing from the form.
        Dim nPosPrinterIndex As Short
        nPosPrinterIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        Dim nLoop As Integer
        Dim nCount As Integer
        Dim pPosPrinter As PosPrinter
        Dim sDeviceName As String

        sDeviceName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist.Item(nPosPrinterIndex)

        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(sDeviceName) = False Then
            OposModule.fMainForm.posPrinterDic(sDeviceName)
            OposModule.fMainForm.errCodeDic()
        End If

        pPosPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter.Item(sDeviceName)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Right90 is fixed here, so each PrintNormal up to the Normal call below is printed
            ' sideways.
            pPosPrinter.RotatePrint(OposModule.PrintStation, PrintRotation.Right90)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "RotatePrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)


        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' ESC|2C widens the title, and the field lines below use ESC|2uC underline with
            ' trailing spaces, so the underlined run continues past each label.
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2C" & "Delivery Ticket" & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' CStr formats Today with the current culture, so the length of the date text depends
            ' on system settings while the padding after it stays fixed.
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "Date    : " & CStr(Today) & "                   " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "ZIPCode :                             " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "Name    :                             " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "Tel     :                             " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "Company :                             " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "Address :                             " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "                                      " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, ChrW(27) & "|2uC" & "                                      " & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' These two ticket lines carry no escape prefix and print in the default style.
            pPosPrinter.PrintNormal(OposModule.PrintStation, "Ticket No.A " & "**************************" & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, "Ticket No.B " & "**************************" & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        ' Returning to Normal and then entering Right90 again makes the map a second rotated
        ' section, separate from the ticket block.
        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.RotatePrint(OposModule.PrintStation, PrintRotation.Normal)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "RotatePrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.RotatePrint(OposModule.PrintStation, PrintRotation.Right90)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "RotatePrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, "[Map]" & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        ' sLine becomes the top and bottom border and sSpaceLine each inner row; both start and
        ' end with a bar.
        Dim sLine As String
        Dim sSpaceLine As String

        sLine = "|"
        sSpaceLine = "|"

        nCount = 0

        Try
            ' A failed read is swallowed without touching the error slot and leaves nCount at 0.
            nCount = pPosPrinter.RecSidewaysMaxChars
        Catch ex As PosControlException
        End Try

        ' Both lines get nCount-2 fillers between two bars, so their length equals nCount: 32
        ' characters gives 30 dashes, and a count of 2 or less runs no pass and yields "||".
        For nLoop = 1 To nCount - 2
            sLine = sLine & "-"
            sSpaceLine = sSpaceLine & " "
        Next
        sLine = sLine & "|"
        sSpaceLine = sSpaceLine & "|"

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, sLine & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        ' Cleared again so that a failed line read below produces no inner rows instead of reusing
        ' the character count.
        nCount = 0

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' A failure here is stored in the slot but not reported, because no OposResult
            ' follows; the loop's own calls then overwrite it.
            nCount = pPosPrinter.RecSidewaysMaxLines
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ' Prints four fewer inner rows than the sideways line limit: 20 lines gives 16 rows, which
        ' with the two borders and the [Map] line makes 19; at 4 or fewer the loop is skipped and
        ' the borders touch.
        For nLoop = 1 To nCount - 4
            Try
                OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
                OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
                pPosPrinter.PrintNormal(OposModule.PrintStation, sSpaceLine & vbCrLf)
            Catch ex As PosControlException
                OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
                OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
            End Try
            OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
        Next

        ' The bottom border reuses sLine, so it matches the top border's width.
        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.PrintNormal(OposModule.PrintStation, sLine & vbCrLf)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        ' Sideways printing ends before the cutter feed, so the blank lines below are ordinary
        ' lines.
        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            pPosPrinter.RotatePrint(OposModule.PrintStation, PrintRotation.Normal)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "RotatePrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)


        ' Reset so that a failed RecLinesToPaperCut read feeds no lines.
        nCount = 0

        Dim sPaperCut As String

        sPaperCut = ""

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            nCount = pPosPrinter.RecLinesToPaperCut
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "RecLinesToPaperCut", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)

        ' The count passes through CStr, Val and CDbl and comes back as the same whole number, so
        ' the loop runs nCount times: 5 builds five CRLF pairs and 0 leaves the string empty.
        For nLoop = 0 To CDbl(Val(CStr(nCount))) - 1
            sPaperCut = sPaperCut & vbCrLf
        Next

        Try
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' One call sends the whole feed; when the count was 0 an empty string is passed.
            pPosPrinter.PrintNormal(OposModule.PrintStation, sPaperCut)
        Catch ex As PosControlException
            OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
    End Sub
End Module
