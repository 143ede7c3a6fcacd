' Each public macro takes a text argument, and some also take a device name, and sets one
' UnifiedPOS property on the device chosen in that device's form. The text is first turned into an
' Integer or Boolean. The device object is then looked up in the form's dictionary; if it is
' missing, fMainForm is asked to add it, along with errCodeDic. The call is wrapped in a Try. The
' device's dicErrCode slot is reset to success, then overwritten by any PosControlException. That
' slot is read back and the main code is passed to LogDisp. The fMainForm dictionaries and
' dicErrCode are shared across calls, so the reset must come before the property set.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Partial Module OposMacro

	''' <summary>
	''' The dicErrCode slots of the three devices. Private, so that it does not hide
	''' Microsoft.PointOfService.DeviceType from the other files.
	''' </summary>
	Private Enum deviceType
		''' <summary>
		''' Slot 0 is the printer slot. Each device's cmbDeviceName.Item index (0, 1, 2) is the same
		''' number as its slot here.
		''' </summary>
		pterDevice = 0
		drawerDevice = 1
		LineDisDevice = 2
	End Enum

	'=========================================================================================================================================================
	' OposMacro Class Module				
	' VBマクロクラス・モジュール
	'	Filename			: OposMacro.bas
	'=========================================================================================================================================================


	'共通マクロ
	Public Sub Mac_PowerNotify(ByRef mac_ObjectType As String, ByRef mac_bData As String)

		Dim device As String
		Dim wPowerNotify As Integer
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
        Dim index As Short
		' Never assigned again, so LogDisp always gets an empty message from this macro.
		Dim ErrorMessage As String = ""

		'文字列変換
		If mac_bData = "OPOS_PN_DISABLED" Then
			' Names are matched exactly, with case and spaces counting. " OPOS_PN_ENABLED" with a
			' leading space matches neither name and falls through to Val.
			wPowerNotify = OPOS_PN_DISABLED
		ElseIf mac_bData = "OPOS_PN_ENABLED" Then
			wPowerNotify = OPOS_PN_ENABLED
		Else
			' Val reads only the leading numeric part. "2" gives 2, "12x" gives 12, and any text
			' that doesn't start with a number, such as " OPOS_PN_ENABLED", gives 0. Val returns a
			' Double, which Option Strict Off lets land in the Integer.
			wPowerNotify = Val(Trim(mac_bData))
		End If

		' The device name is trimmed but compared case-sensitively, so "printer" matches no
		' branch. With no match, ResultCode keeps its default 0 and the log reads like a success.
		If Trim(mac_ObjectType) = "Printer" Then 'Printer

			' SelectedIndex is an Integer narrowed into the Short, and it is -1 when nothing is
			' selected. The value is used as is to pick the device name.
			index = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
			device = fMainForm.frmOposPrinter.dicPrinterlist(index)
			' Or evaluates both sides, so ContainsKey runs even on an empty dictionary. Either
			' condition leads to the two fMainForm calls, which must add the entry the next line
			' reads.
			If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
				Call fMainForm.posPrinterDic(device)
				' errCodeDic runs whenever a device entry is requested here, before dicErrCode is
				' written below.
				Call fMainForm.errCodeDic()

			End If
			Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

			'PowerNotify プロパティへのセット
			Try
				'エラー初期化
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
				' Resetting both codes first means a failure left over from an earlier macro is
				' not reported for a set that succeeds.
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

				' Only PosControlException is caught. Any other exception leaves the macro before
				' LogDisp is called.
				Printer.PowerNotify = wPowerNotify

			Catch eOPOS As PosControlException
				'エラーコードON
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
				' The extended code is stored in dicErrCode but is not part of the log line built
				' below.
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
			End Try

			'エラー
			ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode

		ElseIf Trim(mac_ObjectType) = "Drawer" Then ' CashDrawer

			' Drawer uses combo index 1 and dicErrCode slot 1, matching deviceType.drawerDevice.
			index = fMainForm.frmOposDrawer.cmbDeviceName.Item(1).SelectedIndex
			device = fMainForm.frmOposDrawer.dicDrawerlist(index)
			If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(device) = False Then
				Call fMainForm.cashDrawerDic(device)
				Call fMainForm.errCodeDic()
			End If
			Dim CashDrawer As CashDrawer = fMainForm.frmOposDrawer.dicDrawer(device)

			'PowerNotify プロパティへのセット
			Try
				'エラー初期化
				fMainForm.dicErrCode(deviceType.drawerDevice).ResultCode = ErrorCode.Success
				fMainForm.dicErrCode(deviceType.drawerDevice).ResultCodeExtended = 0

				CashDrawer.PowerNotify = wPowerNotify

			Catch eOPOS As PosControlException
				'エラーコードON
				fMainForm.dicErrCode(deviceType.drawerDevice).ResultCode = eOPOS.ErrorCode
				fMainForm.dicErrCode(deviceType.drawerDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
			End Try

			'エラー
			ResultCode = fMainForm.dicErrCode(deviceType.drawerDevice).ResultCode

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then 'LineDisplay

            ' Line display uses combo index 2 and slot 2, matching deviceType.LineDisDevice.
            index = fMainForm.frmOposLDisplay.cmbDeviceName.Item(2).SelectedIndex
            device = fMainForm.frmOposLDisplay.diclDisplaylist(index)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(device) = False Then
                Call fMainForm.LinedisplayDic(device)
                Call fMainForm.errCodeDic()
            End If
            Dim LineDisplay As LineDisplay = fMainForm.frmOposLDisplay.diclDisplay(device)

            'PowerNotify プロパティへのセット
            Try
                'エラー初期化
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCodeExtended = 0

                LineDisplay.PowerNotify = wPowerNotify

            Catch eOPOS As PosControlException
                'エラーコードON
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCode = eOPOS.ErrorCode
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
            End Try

            'エラー
            ResultCode = fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCode
        End If

        '戻り値
        strError = Str(ResultCode)
        ' Str puts a leading space before non-negative numbers, so a result of 0 is logged as "
        ' 0". The extended text is always empty.
        strErrorExtend = ""
        ' The log label is the untrimmed device name followed by the property suffix, for example
        ' "Printer_PowerNotifyProperty".
        Call LogDisp(mac_ObjectType & "_PowerNotifyProperty", ErrorMessage, strError, strErrorExtend)

	End Sub

	'Printerマクロ
	Public Sub Mac_AsyncMode(ByRef mac_ObjectType As String, ByRef mac_bData As String)

		Dim device As String
		' Boolean macros treat only the exact text "True" as True. "true", "1" and "True " all
		' give False.
		Dim bAsyncMode As Boolean
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		If mac_bData = "True" Then
			bAsyncMode = True
		Else
			bAsyncMode = False
        End If

        ' This macro always acts on the printer selected in combo 0. mac_ObjectType is used only
        ' to build the log label.
        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'AsyncMode プロパティへのセット
        Try
			'エラー初期化
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

            ' Any exception other than PosControlException skips the logging below.
            Printer.AsyncMode = bAsyncMode

        Catch eOPOS As PosControlException
            'エラーコードON
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
        End Try

        'エラー
        ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
        '戻り値
        strError = Str(ResultCode)
		strErrorExtend = ""
        ' The label takes whatever device name was passed, even though the printer is the only
        ' device touched.
        Call LogDisp(mac_ObjectType & "_AsyncModeProperty", ErrorMessage, strError, strErrorExtend)


    End Sub

	''' <summary>
	''' Printer-only macro with no device-name parameter. The log label therefore starts with a bare
	''' underscore.
	''' </summary>
	Public Sub Mac_CartridgeNotify(ByRef mac_bData As String)

        Dim device As String
        Dim wCartridgeNotify As Integer
        Dim strError As String
        Dim strErrorExtend As String
        Dim ResultCode As Integer
        Dim ErrorMessage As String = ""

        '文字列変換
        If mac_bData = "PTR_CN_DISABLED" Then
            wCartridgeNotify = PTR_CN_DISABLED
        ElseIf mac_bData = "PTR_CN_ENABLED" Then
            wCartridgeNotify = PTR_CN_ENABLED
        Else
            ' Anything other than the two names is read with Val, so unknown text becomes 0.
            wCartridgeNotify = Val(Trim(mac_bData))
        End If

        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        ' .Item(index) is the explicit form of the default-property lookup the other macros use.
        device = fMainForm.frmOposPrinter.dicPrinterlist.Item(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'CartridgeNotify プロパティへのセット
        Try
			'エラー初期化
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

            ' The Integer is assigned straight to the property; Option Strict Off allows this
            ' without a cast.
            Printer.CartridgeNotify = wCartridgeNotify

        Catch eOPOS As PosControlException
            'エラーコードON
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
        End Try

        'エラー
        ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
        '戻り値
        strError = Str(ResultCode)
        strErrorExtend = ""
        ' No device name is prefixed, so the label is "_CartridgeNotifyProperty" exactly.
        Call LogDisp("_CartridgeNotifyProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

	Public Sub Mac_CharacterSet(ByRef mac_ObjectType As String, ByRef mac_bData As String)

		Dim device As String
		' This stays 0 if the text is neither a known name nor numeric. For example, "PTR_CS_FOO"
		' sets character set 0.
		Dim wCharacterSet As Integer
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		If mac_bData = "PTR_CS_UNICODE" Then
			wCharacterSet = PTR_CS_UNICODE
		ElseIf mac_bData = "PTR_CS_ASCII" Then
			wCharacterSet = PTR_CS_ASCII
		ElseIf mac_bData = "PTR_CS_WINDOWS" Then
			wCharacterSet = PTR_CS_WINDOWS
        ElseIf IsNumeric(mac_bData) Then
            ' IsNumeric accepts surrounding spaces, and Val skips them, so " 437 " gives 437
            ' without a Trim.
            wCharacterSet = Val(mac_bData)
        End If

		' Only Printer and LDisplay are handled. "Drawer" or any other name sets nothing and logs
		' " 0".
		If Trim(mac_ObjectType) = "Printer" Then 'Printer
            Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
            device = fMainForm.frmOposPrinter.dicPrinterlist.Item(index)
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
                Call fMainForm.posPrinterDic(device)
				Call fMainForm.errCodeDic()

			End If
            Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

            'CharacterSet プロパティへのセット
            Try
				'エラー初期化
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

				' The same parsed value is used for whichever device branch runs.
				Printer.CharacterSet = wCharacterSet

			Catch eOPOS As PosControlException
				'エラーコードON
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
				fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
			End Try

			'エラー
			ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then 'LineDisplay

            ' The line display takes its selection from combo index 2 and its error slot from
            ' LineDisDevice.
            Dim index As Short = fMainForm.frmOposLDisplay.cmbDeviceName.Item(2).SelectedIndex
            device = fMainForm.frmOposLDisplay.diclDisplaylist(index)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(device) = False Then
                Call fMainForm.LinedisplayDic(device)
                Call fMainForm.errCodeDic()
            End If
            Dim LineDisplay As LineDisplay = fMainForm.frmOposLDisplay.diclDisplay(device)

            'CharacterSet プロパティへのセット
            Try
                'エラー初期化
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCodeExtended = 0

                ' Failures here are recorded in the line display slot, not the printer slot.
                LineDisplay.CharacterSet = wCharacterSet

            Catch eOPOS As PosControlException
                'エラーコードON
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCode = eOPOS.ErrorCode
                fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
            End Try

            'エラー
            ResultCode = fMainForm.dicErrCode(deviceType.LineDisDevice).ResultCode
        End If

        '戻り値
        strError = Str(ResultCode)
        strErrorExtend = ""
        ' The label is prefixed with the device name as passed, untrimmed.
        Call LogDisp(mac_ObjectType & "_CharacterSetProperty", ErrorMessage, strError, strErrorExtend)


    End Sub


	'Printerマクロ
	Public Sub Mac_FlagWhenIdle(ByRef mac_bData As String)

		Dim device As String
		' Only the exact text "True" enables it; every other string, including an empty one,
		' disables it.
		Dim bFlagWhenIdle As Boolean
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		If mac_bData = "True" Then
			bFlagWhenIdle = True
		Else
			bFlagWhenIdle = False
        End If

        ' Always the printer selected in combo 0.
        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'FlagWhenIdle プロパティへのセット
        Try
			'エラー初期化
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

            ' Only a PosControlException is turned into a recorded result code.
            Printer.FlagWhenIdle = bFlagWhenIdle

        Catch eOPOS As PosControlException
            'エラーコードON
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
            fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
        End Try

        'エラー
        ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
        '戻り値
        strError = Str(ResultCode)
		strErrorExtend = ""
        ' The label has no device prefix.
        Call LogDisp("_FlagWhenIdleProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

	Public Sub Mac_JrnCurrentCartridge(ByRef mac_bData As String)

		Dim device As String
		Dim wJrnCurrentCartridge As Integer
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		' Unlike the other macros, the message passed to LogDisp here is the text "0", not an
		' empty string.
		Dim ErrorMessage As String = CStr(0)

        '文字列変換
        If mac_bData = "PTR_COLOR_PRIMARY" Then
            ' Ten color names are recognized. Any other text goes through Val, so a number such as
            ' "2" is accepted directly.
            wJrnCurrentCartridge = PTR_COLOR_PRIMARY
        ElseIf mac_bData = "PTR_COLOR_CUSTOM1" Then
            wJrnCurrentCartridge = PTR_COLOR_CUSTOM1
        ElseIf mac_bData = "PTR_COLOR_CUSTOM2" Then
            wJrnCurrentCartridge = PTR_COLOR_CUSTOM2
        ElseIf mac_bData = "PTR_COLOR_CUSTOM3" Then
            wJrnCurrentCartridge = PTR_COLOR_CUSTOM3
        ElseIf mac_bData = "PTR_COLOR_CUSTOM4" Then
            wJrnCurrentCartridge = PTR_COLOR_CUSTOM4
        ElseIf mac_bData = "PTR_COLOR_CUSTOM5" Then
            wJrnCurrentCartridge = PTR_COLOR_CUSTOM5
        ElseIf mac_bData = "PTR_COLOR_CUSTOM6" Then
            wJrnCurrentCartridge = PTR_COLOR_CUSTOM6
        ElseIf mac_bData = "PTR_COLOR_CYAN" Then
            wJrnCurrentCartridge = PTR_COLOR_CYAN
        ElseIf mac_bData = "PTR_COLOR_MAGENTA" Then
            wJrnCurrentCartridge = PTR_COLOR_MAGENTA
        ElseIf mac_bData = "PTR_COLOR_YELLOW" Then
            wJrnCurrentCartridge = PTR_COLOR_YELLOW
        Else
            ' A misspelled name such as "PTR_COLOR_RED" gives Val 0, and 0 is what gets set.
            wJrnCurrentCartridge = Val(Trim(mac_bData))
        End If

        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'JrnCurrentCartridge プロパティへのセット
        Try
			'エラー初期化
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

			' The Integer goes straight into the cartridge property without any range check here.
			Printer.JrnCurrentCartridge = wJrnCurrentCartridge

		Catch eOPOS As PosControlException
			'エラーコードON
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
		End Try

		'エラー
		ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
		'戻り値
		strError = Str(ResultCode)
		strErrorExtend = ""
        ' The log line carries the "0" message set at the top of this macro.
        Call LogDisp("_JrnCurrentCartridgeProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

	'Printerマクロ
	Public Sub Mac_JrnLetterQuality(ByRef mac_bData As String)

		Dim device As String
		' "True" must match exactly to request letter quality; anything else requests False.
		Dim bJrnLetterQuality As Boolean
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		If mac_bData = "True" Then
			bJrnLetterQuality = True
		Else
			bJrnLetterQuality = False
        End If

        ' Printer selected in combo 0, with errors in slot pterDevice.
        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'JrnLetterQuality プロパティへのセット
        Try
			'エラー初期化
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

			' A device refusal shows up only in dicErrCode and the logged code.
			Printer.JrnLetterQuality = bJrnLetterQuality

		Catch eOPOS As PosControlException
			'エラーコードON
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
		End Try

		'エラー
		ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
		'戻り値
		strError = Str(ResultCode)
		strErrorExtend = ""
        Call LogDisp("_JrnLetterQualityProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

	'Printerマクロ
	Public Sub Mac_JrnLineChars(ByRef mac_bData As String)

		Dim device As String
		' Filled straight from Val with no name mapping. "42.7" becomes 42.7 and is rounded to 43
		' when stored, "42.5" rounds to even 42, and empty text gives 0.
		Dim wJrnLineChars As Integer
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		wJrnLineChars = Val(mac_bData)

        ' Same selection and lazy-add sequence as the other printer macros.
        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'JrnLineChars プロパティへのセット
        Try
			'エラー初期化
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

			' Any value the device rejects is reported through the PosControlException catch.
			Printer.JrnLineChars = wJrnLineChars

		Catch eOPOS As PosControlException
			'エラーコードON
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
		End Try

		'エラー
		ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
		'戻り値
		strError = Str(ResultCode)
		strErrorExtend = ""
        Call LogDisp("_JrnLineCharsProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

	'Printerマクロ
	Public Sub Mac_JrnLineHeight(ByRef mac_bData As String)

		Dim device As String
		' Val conversion only. "24 dots" gives 24, and text starting with letters gives 0.
		Dim wJrnLineHeight As Integer
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		wJrnLineHeight = Val(mac_bData)

        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'JrnLineHeight プロパティへのセット
        Try
			'エラー初期化
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

			' The parsed height is set exactly as converted, with no clamping here.
			Printer.JrnLineHeight = wJrnLineHeight

		Catch eOPOS As PosControlException
			'エラーコードON
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
		End Try

		'エラー
		ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
		'戻り値
		strError = Str(ResultCode)
		strErrorExtend = ""
        ' The label has no device prefix.
        Call LogDisp("_JrnLineHeightProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

	'Printerマクロ
	Public Sub Mac_JrnLineSpacing(ByRef mac_bData As String)

		Dim device As String
		' Val conversion only, rounded to Integer on assignment. "3.5" becomes 4.
		Dim wJrnLineSpacing As Integer
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		wJrnLineSpacing = Val(mac_bData)

        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'JrnLineSpacing プロパティへのセット
        Try
			'エラー初期化
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

			' Failures are captured in the printer slot of dicErrCode.
			Printer.JrnLineSpacing = wJrnLineSpacing

		Catch eOPOS As PosControlException
			'エラーコードON
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
		End Try

		'エラー
		ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
		'戻り値
		strError = Str(ResultCode)
		strErrorExtend = ""
        ' The label has no device prefix.
        Call LogDisp("_JrnLineSpacingProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

	''' <summary>
	''' Printer-only macro. The four mapping-mode names are matched exactly; anything else is read
	''' as a number.
	''' </summary>
	Public Sub Mac_MapMode(ByRef mac_bData As String)

		Dim device As String
		Dim wMapMode As Integer
		Dim strError As String
		Dim strErrorExtend As String
		Dim ResultCode As Integer
		Dim ErrorMessage As String = ""

		'文字列変換
		If mac_bData = "PTR_MM_DOTS" Then
			wMapMode = PTR_MM_DOTS
		ElseIf mac_bData = "PTR_MM_TWIPS" Then
			wMapMode = PTR_MM_TWIPS
		ElseIf mac_bData = "PTR_MM_ENGLISH" Then
			wMapMode = PTR_MM_ENGLISH
		ElseIf mac_bData = "PTR_MM_METRIC" Then
			wMapMode = PTR_MM_METRIC
		Else
			' Trim makes no difference to Val's result, since Val skips spaces itself.
			wMapMode = Val(Trim(mac_bData))
		End If

        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        device = fMainForm.frmOposPrinter.dicPrinterlist(index)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(device) = False Then
            Call fMainForm.posPrinterDic(device)
            Call fMainForm.errCodeDic()
        End If
        Dim Printer As PosPrinter = fMainForm.frmOposPrinter.dicPrinter(device)

        'MapMode プロパティへのセット
        Try
			'エラー初期化
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = ErrorCode.Success
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = 0

			' Depending on the property's type, this Integer assignment may rely on Option Strict
			' Off.
			Printer.MapMode = wMapMode

		Catch eOPOS As PosControlException
			'エラーコードON
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCode = eOPOS.ErrorCode
			fMainForm.dicErrCode(deviceType.pterDevice).ResultCodeExtended = eOPOS.ErrorCodeExtended
		End Try

		'エラー
		ResultCode = fMainForm.dicErrCode(deviceType.pterDevice).ResultCode
		'戻り値
		strError = Str(ResultCode)
		strErrorExtend = ""
        ' The label has no device prefix.
        Call LogDisp("_MapModeProperty", ErrorMessage, strError, strErrorExtend)

    End Sub

End Module
