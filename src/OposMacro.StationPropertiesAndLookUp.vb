' Macro commands that set receipt and slip printing properties on the POS printer currently
' selected in the printer form, plus a property lookup and a free-text message command. Each
' setter turns its string argument into a typed value and resolves the selected device name to a
' PosPrinter through the printer form's dictionaries, asking the main form to build any missing
' entry. It then assigns the property and records the outcome in entry 0 of the main form's shared
' error-code dictionary before logging it through LogDisp. Mac_LookUpProperty resolves the
' selected printer and drawer, dispatches by object type to a property-data getter, and stores any
' device exception in entry 0 (printer) or entry 1 (drawer). It and Mac_PrintMessage both write to
' the macro log text box and to comOutLogFile with selector 2, sharing the LogBuff and Outlog_2
' buffers.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService
Imports Microsoft.VisualBasic
Imports System
Partial Module OposMacro


    ''' <summary>
    ''' Sets RecCurrentCartridge on the selected printer. A recognized PTR_COLOR_* name maps to the
    ''' matching PrinterColors value, and any other text is parsed with Val. So "2" or "&amp;H0002"
    ''' yields 2, while an unrecognized name, or a padded one such as "PTR_COLOR_PRIMARY ", gives
    ''' Val 0 and sends 0 to the device.
    ''' </summary>
    Public Sub Mac_RecCurrentCartridge(ByRef mac_bData As String)

        Dim lData As Integer

        If mac_bData = "PTR_COLOR_PRIMARY" Then
            lData = PrinterColors.Primary 'PTR_COLOR_PRIMARY(0x0001)
        ElseIf mac_bData = "PTR_COLOR_CUSTOM1" Then
            lData = PrinterColors.Custom1
        ElseIf mac_bData = "PTR_COLOR_CUSTOM2" Then
            lData = PrinterColors.Custom2
        ElseIf mac_bData = "PTR_COLOR_CUSTOM3" Then
            lData = PrinterColors.Custom3
        ElseIf mac_bData = "PTR_COLOR_CUSTOM4" Then
            lData = PrinterColors.Custom4
        ElseIf mac_bData = "PTR_COLOR_CUSTOM5" Then
            lData = PrinterColors.Custom5
        ElseIf mac_bData = "PTR_COLOR_CUSTOM6" Then
            lData = PrinterColors.Custom6
        ElseIf mac_bData = "PTR_COLOR_CYAN" Then
            lData = PrinterColors.Cyan
        ElseIf mac_bData = "PTR_COLOR_MAGENTA" Then
            lData = PrinterColors.Magenta
        ElseIf mac_bData = "PTR_COLOR_YELLOW" Then
            lData = PrinterColors.Yellow
        Else
            lData = Val(Trim(mac_bData))
        End If

        ' The first device-name combo picks the printer, and its SelectedIndex is used as the key
        ' into dicPrinterlist, so a printer must be selected before this macro runs.
        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        ' Or evaluates both operands. Either an empty dictionary or a missing key sends the name
        ' to posPrinterDic and then calls errCodeDic. The Item lookup that follows relies on
        ' posPrinterDic having added that key.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        ' DeviceName stays empty and is what LogDisp receives as the device name.
        Dim DeviceName As String = ""
        Try
            ' Both codes are reset to success before the assignment so that a code left by an
            ' earlier macro step is not reported when this assignment succeeds. Only
            ' PosControlException is caught, so any other exception leaves the method without
            ' logging.
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' A value the printer rejects is reported by the PosPrinter as a PosControlException,
            ' which the Catch below copies into entry 0.
            myPrinterDevice.RecCurrentCartridge = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ' The code is read back from the shared entry, so it holds either Success or the device's
        ' error. Str prefixes non-negative numbers with a space, so a code of 0 is logged as " 0".
        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_RecCurrentCartridgeProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets RecLetterQuality. Only the exact, case-sensitive text "True" gives True, so "true", "1"
    ''' or " True" all give False. Device resolution, the error-code reset, exception capture and
    ''' logging follow the same sequence as in Mac_RecCurrentCartridge.
    ''' </summary>
    Public Sub Mac_RecLetterQuality(ByRef mac_bData As String)

        Dim lData As Boolean

        If mac_bData = "True" Then
            lData = True
        Else
            lData = False
        End If

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.RecLetterQuality = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_RecLetterQualityProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets RecLineChars from Val of the argument, with no name mapping. Val reads leading numeric
    ''' characters only, and the Double is converted to Integer with banker's rounding under Option
    ''' Strict Off. So "42 cols" gives 42, "40.5" gives 40, and non-numeric or empty text gives 0.
    ''' </summary>
    Public Sub Mac_RecLineChars(ByRef mac_bData As String)

        Dim lData As Integer
        lData = Val(mac_bData)

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.RecLineChars = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_RecLineCharsProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets RecLineHeight from Val of the argument. Parsing and the rest of the sequence match
    ''' Mac_RecLineChars, so empty text sends 0.
    ''' </summary>
    Public Sub Mac_RecLineHeight(ByRef mac_bData As String)

        Dim lData As Integer
        lData = Val(mac_bData)

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.RecLineHeight = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_RecLineHeightProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets RecLineSpacing, parsed and applied the same way as Mac_RecLineHeight.
    ''' </summary>
    Public Sub Mac_RecLineSpacing(ByRef mac_bData As String)

        Dim lData As Integer
        lData = Val(mac_bData)

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.RecLineSpacing = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_RecLineSpacingProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets RotateSpecial. The four PTR_RP_* names map to Rotation members, and anything else goes
    ''' through Val, so a numeric rotation value can be passed directly.
    ''' </summary>
    Public Sub Mac_RotateSpecial(ByRef mac_bData As String)

        Dim lData As Integer

        ' Names are matched exactly, so lowercase or padded names fall through to Val and become
        ' 0.
        If mac_bData = "PTR_RP_NORMAL" Then
            lData = Rotation.Normal 'PTR_RP_NORMAL
        ElseIf mac_bData = "PTR_RP_RIGHT90" Then
            lData = Rotation.Right90 'PTR_RP_RIGHT90
        ElseIf mac_bData = "PTR_RP_LEFT90" Then
            lData = Rotation.Left90 'PTR_RP_LEFT90
        ElseIf mac_bData = "PTR_RP_ROTATE180" Then
            lData = Rotation.Rotate180 'PTR_RP_ROTATE180
        Else
            lData = Val(Trim(mac_bData))
        End If

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.RotateSpecial = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_RotateSpecialProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Slip-station counterpart of Mac_RecCurrentCartridge with the identical color-name mapping
    ''' and numeric fallback. Only the property assigned and the log tag differ.
    ''' </summary>
    Public Sub Mac_SlpCurrentCartridge(ByRef mac_bData As String)

        Dim lData As Integer

        If mac_bData = "PTR_COLOR_PRIMARY" Then
            lData = PrinterColors.Primary 'PTR_COLOR_PRIMARY(0x0001)
        ElseIf mac_bData = "PTR_COLOR_CUSTOM1" Then
            lData = PrinterColors.Custom1
        ElseIf mac_bData = "PTR_COLOR_CUSTOM2" Then
            lData = PrinterColors.Custom2
        ElseIf mac_bData = "PTR_COLOR_CUSTOM3" Then
            lData = PrinterColors.Custom3
        ElseIf mac_bData = "PTR_COLOR_CUSTOM4" Then
            lData = PrinterColors.Custom4
        ElseIf mac_bData = "PTR_COLOR_CUSTOM5" Then
            lData = PrinterColors.Custom5
        ElseIf mac_bData = "PTR_COLOR_CUSTOM6" Then
            lData = PrinterColors.Custom6
        ElseIf mac_bData = "PTR_COLOR_CYAN" Then
            lData = PrinterColors.Cyan
        ElseIf mac_bData = "PTR_COLOR_MAGENTA" Then
            lData = PrinterColors.Magenta
        ElseIf mac_bData = "PTR_COLOR_YELLOW" Then
            lData = PrinterColors.Yellow
        Else
            lData = Val(Trim(mac_bData))
        End If

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.SlpCurrentCartridge = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_SlpCurrentCartridgeProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Slip counterpart of Mac_RecLetterQuality, where only the exact text "True" enables letter
    ''' quality.
    ''' </summary>
    Public Sub Mac_SlpLetterQuality(ByRef mac_bData As String)

        Dim lData As Boolean

        If mac_bData = "True" Then
            lData = True
        Else
            lData = False
        End If

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.SlpLetterQuality = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_SlpLetterQualityProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets SlpLineChars with the same Val-based parsing as Mac_RecLineChars, so "33" gives 33 and
    ''' "33.5" gives 34 under banker's rounding.
    ''' </summary>
    Public Sub Mac_SlpLineChars(ByRef mac_bData As String)

        Dim lData As Integer
        lData = Val(mac_bData)

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.SlpLineChars = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_SlpLineCharsProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets SlpLineHeight. Parsing, the error-code reset and exception capture match the receipt
    ''' version.
    ''' </summary>
    Public Sub Mac_SlpLineHeight(ByRef mac_bData As String)

        Dim lData As Integer
        lData = Val(mac_bData)

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.SlpLineHeight = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_SlpLineHeightProperty", DeviceName, Str(RCode), "")

    End Sub

    ''' <summary>
    ''' Sets SlpLineSpacing. Parsing, the error-code reset and exception capture match the receipt
    ''' version.
    ''' </summary>
    Public Sub Mac_SlpLineSpacing(ByRef mac_bData As String)

        Dim lData As Integer
        lData = Val(mac_bData)

        Dim Index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        Dim myPrinterDevice As PosPrinter
        Dim strPrinterDevice As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(Index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
            fMainForm.posPrinterDic(strPrinterDevice)
            fMainForm.errCodeDic()
        End If
        myPrinterDevice = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)

        Dim DeviceName As String = ""
        Try
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            myPrinterDevice.SlpLineSpacing = lData
        Catch ex As PosControlException
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        Dim RCode As Integer = fMainForm.dicErrCode.Item(0).ResultCode
        LogDisp("_SlpLineSpacingProperty", DeviceName, Str(RCode), "")

    End Sub


    ''' <summary>
    ''' Runs a property lookup for the given object type and logs the returned name and value. The
    ''' type must be "Printer", "Drawer" or "LDisplay", compared after trimming and
    ''' case-sensitively. Unlike the setters, it does not reset the error-code entries first, so on
    ''' success they keep whatever earlier commands stored.
    ''' </summary>
    Public Sub Mac_LookUpProperty(ByRef mac_ObjectType As String, ByRef name As String)

        Dim myCashDrawer As CashDrawer
        Dim drawer_Index As Short
        Dim strDrawerDevice As String
        Dim myPosPrinter As PosPrinter
        Dim printer_Index As Short
        Dim strPrinterDevice As String
        Dim strExceptionflg As String
        Dim strMsg As String
        Dim propertyData As PropertyDataType
        ' Every field starts as empty text so that a getter that fills nothing, or an unknown
        ' object type, still produces a well-formed log line.
        propertyData.PropertyCont = ""
        propertyData.PropertyName = ""
        propertyData.PropertyValue = ""
        propertyData.PropertyValueCont = ""
        ' Stays empty unless a getter returns normally. It becomes the prefix before the
        ' underscore in the logged name.
        strExceptionflg = ""

        ' A device type with none configured has nothing selected and is not resolved.
        printer_Index = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        ' Resolving the printer here makes sure the main form's printer dictionary holds an entry
        ' for the selected name before any getter runs.
        If printer_Index >= 0 Then
            strPrinterDevice = fMainForm.frmOposPrinter.dicPrinterlist.Item(printer_Index)
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
                Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterDevice) = False Then
                fMainForm.posPrinterDic(strPrinterDevice)
                fMainForm.errCodeDic()
            End If
            myPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterDevice)
        End If

        ' The drawer comes from the second combo of the drawer form (Item(1)), and its errors go
        ' to entry 1 of dicErrCode, while the printer uses index 0 for both.
        drawer_Index = fMainForm.frmOposDrawer.cmbDeviceName.Item(1).SelectedIndex
        If drawer_Index >= 0 Then
            strDrawerDevice = fMainForm.frmOposDrawer.dicDrawerlist.Item(drawer_Index)
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 _
                Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerDevice) = False Then
                fMainForm.cashDrawerDic(strDrawerDevice)
                fMainForm.errCodeDic()
            End If
            myCashDrawer = fMainForm.frmOposDrawer.dicDrawer.Item(strDrawerDevice)
        End If

        ' Object types other than the three names fall through, leaving propertyData empty and the
        ' flag blank, so the log reads "PropertyData Name: _ Value: ".
        Try
            If Trim(mac_ObjectType) = "Printer" Then
                GetPrinterPropertyData(name, propertyData)
                ' The flag is set after the getter, so an exception skips it. A failed Printer
                ' lookup is therefore logged with a bare leading underscore, followed by whatever
                ' name the getter had filled before throwing.
                strExceptionflg = "Printer"
            ElseIf Trim(mac_ObjectType) = "Drawer" Then
                GetDrawerPropertyData(name, propertyData)
                strExceptionflg = "Drawer"
            ElseIf Trim(mac_ObjectType) = "LDisplay" Then
                GetLDisplayPropertyData(name, propertyData)
                strExceptionflg = "LDisplay"
            End If
        Catch ex As PosControlException
            ' The object type is tested again to route the codes to the right entry. An LDisplay
            ' exception is caught but its codes are not stored, and exceptions other than
            ' PosControlException propagate out of the method.
            If Trim(mac_ObjectType) = "Printer" Then
                fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "Drawer" Then
                fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            End If
        End Try

        ' The on-screen line carries a long-time timestamp prefix. For example, Printer with name
        ' X and value Y gives "<time> PropertyData Name: Printer_X Value: Y" followed by CRLF.
        strMsg = ""
        strMsg = strMsg & System.DateTime.Now.ToLongTimeString().ToString & " "
        strMsg = strMsg & "PropertyData "
        strMsg = strMsg & "Name: "
        strMsg = strMsg & strExceptionflg & "_"
        strMsg = strMsg & propertyData.PropertyName
        strMsg = strMsg & " Value: "
        strMsg = strMsg & propertyData.PropertyValue
        strMsg = strMsg & vbCrLf

        ' The file copy is the same text without the timestamp. Outlog_2 is shared module state
        ' and is overwritten before being handed to comOutLogFile with selector 2.
        Outlog_2 = ""
        Outlog_2 = Outlog_2 & "PropertyData "
        Outlog_2 = Outlog_2 & "Name: "
        Outlog_2 = Outlog_2 & strExceptionflg & "_"
        Outlog_2 = Outlog_2 & propertyData.PropertyName
        Outlog_2 = Outlog_2 & " Value: "
        Outlog_2 = Outlog_2 & propertyData.PropertyValue
        Outlog_2 = Outlog_2 & vbCrLf
        comOutLogFile(2, Outlog_2)

        ' LogBuff accumulates every entry, and the text box is reassigned the whole buffer each
        ' time. The display therefore shows the full macro history and grows with each call.
        LogBuff = LogBuff & strMsg
        fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff

    End Sub

    ''' <summary>
    ''' Appends the given text plus CRLF, with no timestamp, to the shared on-screen log buffer. It
    ''' writes the same line to the log file through selector 2, the output path Mac_LookUpProperty
    ''' also uses.
    ''' </summary>
    Public Sub Mac_PrintMessage(ByRef StrBuff As String)

        Dim strMsg As String
        strMsg = ""
        strMsg = strMsg & StrBuff
        strMsg = strMsg & vbCrLf
        LogBuff = LogBuff & strMsg
        fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff

        ' Outlog_2 is overwritten with just this line, replacing any text left by a previous
        ' lookup.
        Outlog_2 = strMsg
        comOutLogFile(2, Outlog_2)

    End Sub


End Module
