Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService
''' <summary>
''' Each routine builds a test string from the printer form, asks the selected printer through
''' ValidateData whether it can accept it, and reports the resulting code. Nothing is printed.
''' </summary>
Module OposValidateData
    '==========================================================================
    '   Function Name   : OPOS_PRINTER_VALIDATEDATA
    '   Parm            : fMainForm.frmOposPrinter.txtPrint                    []
    '   Return value    : success  OPOS_SUCCESS       validatedata succeeded
    '                              OPOS_E_BUSY        validatedata is executed synchronously
    '                              OPOS_E_ILLEGAL     params [hPrinter] or [pnLock] is illegal or No input
    '                              OPOS_E_CLOSED      device is not claimed
    '                              OPOS_E_NOSERVICE   printer service or configuration information is not exist
    '                              OPOS_E_TIMEOUT     specified number of messages is invalid.(fMainForm.frmOposPrinter.txtPrint)
    ' Description       : -not support Test validate data function
    '==========================================================================
    Public Sub OPOS_PRINTER_VALIDATEDATA()
        Dim iUnit As Short
        '-- Properties --
        Dim iARotation As PrintRotation
        Dim posPnt As PosPrinter
        ' Get device name
        iUnit = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
        Dim cn_Name As String
        cn_Name = fMainForm.frmOposPrinter.dicPrinterlist(iUnit)

        ' Checking for the object
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(cn_Name) Then
            fMainForm.posPrinterDic(cn_Name)
            fMainForm.errCodeDic()
        End If
        posPnt = fMainForm.frmOposPrinter.dicPrinter(cn_Name)
        '-- Properties --
        Dim strData As String = ""
        If fMainForm.frmOposPrinter.optRpNormal.Checked = True Then
            iARotation = PrintRotation.Normal
        ElseIf fMainForm.frmOposPrinter.optRpR90.Checked = True Then
            iARotation = PrintRotation.Right90
        ElseIf fMainForm.frmOposPrinter.optRpL90.Checked = True Then
            iARotation = PrintRotation.Left90
        ElseIf fMainForm.frmOposPrinter.optRp180.Checked = True Then
            iARotation = PrintRotation.Rotate180
        End If
        If fMainForm.frmOposPrinter.chkUnderLine.CheckState = CheckState.Checked Then
            ' Every attribute is added in front of the string built so far, so the last one added
            ' comes first. With bold and centering checked, the result is ESC|cA ESC|bC followed
            ' by the text.
            strData = Chr(27) & "|2uC" & strData
        End If
        If fMainForm.frmOposPrinter.chkBold.CheckState = CheckState.Checked Then
            strData = Chr(27) & "|bC" & strData
        End If
        If fMainForm.frmOposPrinter.chkItalic.CheckState = CheckState.Checked Then
            strData = Chr(27) & "|iC" & strData
        End If
        'OPOS
        If fMainForm.frmOposPrinter.optChrSizeStandard.Checked = True Then
            strData = Chr(27) & "|1C" & strData
        ElseIf fMainForm.frmOposPrinter.opt2xHorizontal.Checked = True Then
            strData = Chr(27) & "|2C" & strData
        ElseIf fMainForm.frmOposPrinter.opt2xVertical.Checked = True Then
            strData = Chr(27) & "|3C" & strData
        ElseIf fMainForm.frmOposPrinter.opt2xBoth.Checked = True Then
            strData = Chr(27) & "|4C" & strData
        ElseIf fMainForm.frmOposPrinter.optChrSize.Checked = True Then
            If fMainForm.frmOposPrinter.chkHMagnification.CheckState = CheckState.Checked Then
                ' Val reads the leading number from the combo box text, so "3" gives ESC|3hC. Text
                ' that does not start with a number gives 0.
                strData = Chr(27) & "|" & Val(fMainForm.frmOposPrinter.cmbHMagnification.Text) & "hC" & strData
            End If
            If fMainForm.frmOposPrinter.chkVMagnification.CheckState = CheckState.Checked Then
                strData = Chr(27) & "|" & Val(fMainForm.frmOposPrinter.cmbVMagnification.Text) & "vC" & strData
            End If
        End If
        If fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True Then
            strData = Chr(27) & "|rA" & strData
        ElseIf fMainForm.frmOposPrinter.optCentering.Checked = True Then
            strData = Chr(27) & "|cA" & strData
        ElseIf fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True Then
            ' ESC|N means normal printing, not left alignment. Because the alignment code is added
            ' last, it sits in front of every attribute above, so those attributes still apply
            ' after it.
            strData = Chr(27) & "|N" & strData
        End If
        ' The user's text always follows all escape sequences.
        strData = strData & fMainForm.frmOposPrinter.txtPrint.Text
        Try
            ' The result is set to Success before the call, so dicErrCode(0) shows Success unless
            ' the call raises PosControlException.
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            posPnt.ValidateData(PrintStation, strData)
        Catch exp As PosControlException
            fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended
        End Try
        ' Only ResultCode is passed on. The extended code stays in dicErrCode(0).
        OposReturnValueResulCode.OposResult("PRN", "ValidateData", fMainForm.dicErrCode(0).ResultCode, 0)
    End Sub
    '==========================================================================
    '   Function Name   : OPOS_VALIDATEDATA_ESCLF
    '   Parm            : fMainForm.frmOposPrinter.cmbDeviceName            []
    '                     fMainForm.frmOposPrinter.cmbLFAmount              []
    '   Return value    : success  OPOS_SUCCESS       validatedata succeeded
    '                              OPOS_E_BUSY        validatedata is executed synchronously
    '                              OPOS_E_ILLEGAL     params [hPrinter] or [pnLock] is illegal
    '                              OPOS_E_NOSERVICE   printer service or configuration information is not exist
    '                              OPOS_E_CLOSED      device is not claimed
    ' Description       : -not support Test validate data(vertical feed) function
    '==========================================================================
    Public Sub OPOS_VALIDATEDATA_ESCLF()
        Dim iUnit As Short
        Dim posVDLF As PosPrinter
        iUnit = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
        Dim cn_Name As String
        cn_Name = fMainForm.frmOposPrinter.dicPrinterlist(iUnit)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(cn_Name) Then
            fMainForm.posPrinterDic(cn_Name)
            fMainForm.errCodeDic()
        End If
        posVDLF = fMainForm.frmOposPrinter.dicPrinter(cn_Name)
        Try
            'OPOS
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' Int truncates, so a line-feed amount of "2.7" gives ESC|2lF. Empty or non-numeric
            ' text makes CDbl raise InvalidCastException, which the PosControlException handler
            ' does not catch.
            posVDLF.ValidateData(PrintStation, Chr(27) & "|" & Int(CDbl(fMainForm.frmOposPrinter.cmbLFAmount.Text)) & "lF")
        Catch exp As PosControlException
            fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "ValidateData", fMainForm.dicErrCode(0).ResultCode, 0)
    End Sub
    '==========================================================================
    '   Function Name   : OPOS_PRINTER_VALIDATEDATA_ESCP
    '   Parm            : fMainForm.frmOposPrinter.cmbCutRatio              []
    '   Return value    : success  OPOS_SUCCESS       validatedata succeeded
    '                              OPOS_E_BUSY        validatedata is executed synchronously
    '                              OPOS_E_ILLEGAL     params [hPrinter] or [pnLock] is illegal
    '                              OPOS_E_NOSERVICE   printer service or configuration information is not exist
    '                              OPOS_E_CLOSED      device is not claimed
    ' Description       : -not support Test validate data(print & cut) function
    '==========================================================================
    Public Sub OPOS_PRINTER_VALIDATEDATA_ESCP()
        Dim iUnit As Short
        Dim posVDP As PosPrinter
        ' Get device name  
        iUnit = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
        Dim cn_Name As String
        cn_Name = fMainForm.frmOposPrinter.dicPrinterlist(iUnit)

        ' Checking for the object
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(cn_Name) Then
            fMainForm.posPrinterDic(cn_Name)
            fMainForm.errCodeDic()
        End If
        posVDP = fMainForm.frmOposPrinter.dicPrinter(cn_Name)
        Try
            'OPOS
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' A cut ratio of "50" gives ESC|50P followed by CR. As with the line-feed amount,
            ' empty or non-numeric text raises InvalidCastException, which this handler does not
            ' catch.
            posVDP.ValidateData(PrintStation, Chr(27) & "|" & Int(CDbl(fMainForm.frmOposPrinter.cmbCutRatio.Text)) & "P" & vbCr)
        Catch exp As PosControlException
            fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "ValidateData", fMainForm.dicErrCode(0).ResultCode, 0)
    End Sub
    '==========================================================================
    '   Function Name   : OPOS_PRINTER_VALIDATEDATA_ESCB
    '   Parm            : fMainForm.frmOposPrinter.cmbSetBitmapNumber           []
    '   Return value    : success  OPOS_SUCCESS       validatedata succeeded
    '                              OPOS_E_BUSY        validatedata is executed synchronously
    '                              OPOS_E_ILLEGAL     params [hPrinter] or [pnLock] is illegal
    '                              OPOS_E_NOSERVICE   printer service or configuration information is not exist
    '                              OPOS_E_CLOSED      device is not claimed
    ' Description       : -not support Test validate data(print bitmap) function
    '==========================================================================
    Public Sub OPOS_PRINTER_VALIDATEDATA_ESCB()
        Dim iUnit As Short
        Dim iBMN As Short
        Dim posVDB As PosPrinter
        ' Get device name
        iUnit = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
        Dim cn_Name As String
        cn_Name = fMainForm.frmOposPrinter.dicPrinterlist(iUnit)

        ' Checking for the object
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(cn_Name) Then
            fMainForm.posPrinterDic(cn_Name)
            fMainForm.errCodeDic()
        End If
        posVDB = fMainForm.frmOposPrinter.dicPrinter(cn_Name)
        '-- Properties --
        Dim strData As String = ""
        ' This conversion runs outside the Try block. Empty or non-numeric text, or a value
        ' outside the Short range, raises an exception before ValidateData is called.
        iBMN = CShort(fMainForm.frmOposPrinter.cmbSetBitmapNumber.Text)
        Try
            'OPOS
            fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' ESC|nB names stored bitmap number n, and the sequence is followed by CR LF. A bitmap
            ' number of 1 gives ESC|1B.
            posVDB.ValidateData(PrintStation, Chr(27) & "|" & iBMN & "B" & vbCr & vbLf)
        Catch exp As PosControlException
            fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("PRN", "ValidateData", fMainForm.dicErrCode(0).ResultCode, 0)
    End Sub
End Module
