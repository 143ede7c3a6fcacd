Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Partial Module OposMacro

    ''' <summary>
    ''' Reads one property from the printer chosen in the first device-name combo box. It fills
    ''' PropertyData with the property name, a Japanese description, the current value and what that
    ''' value means. name is only read, never assigned. A name that matches no case leaves
    ''' PropertyData exactly as it was passed in. A branch changes only the fields it assigns, so
    ''' any field it skips keeps the value from an earlier call.
    ''' </summary>
    Public Sub GetPrinterPropertyData(ByRef name As String, ByRef PropertyData As PropertyDataType)

        ' SelectedIndex is -1 when nothing is selected, and that -1 is used as the dicPrinterlist
        ' key without a check. Under Option Strict Off the Integer narrows to Short implicitly,
        ' which overflows above 32767.
        Dim index As Short = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' Declared without New and assigned once, from dicPrinter further down. The method never
        ' creates a PosPrinter itself and never removes or replaces the dictionary entry. The
        ' object it reads therefore outlives this call, and every later call for the same device
        ' name reads the same object.
        Dim PrinterInstance As PosPrinter
        ' The combo-box position is the key here. The entries of dicPrinterlist therefore have to
        ' line up with the combo-box items, and the resulting name is the key used for dicPrinter.
        Dim tempDiviceName As String = fMainForm.frmOposPrinter.dicPrinterlist(index)
        ' A single Integer scratch slot that every branch reuses. It is a plain local, so it
        ' starts fresh on each call and holds only the value read in the current branch. An
        ' Integer is needed because some tested codes do not fit in a Short like index: 32771 for
        ' the two-station error codes, 268435456 for an unknown cartridge state and
        ' Integer.MinValue for full colour.
        Dim LongConstant As Integer

        ' The printer instance is built once per device name and reused on later calls. Or does
        ' not short-circuit, so ContainsKey runs even when the dictionary is empty; either test
        ' being true sends the call through the setup below.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(tempDiviceName) = False Then
            ' The dicPrinter lookup right after this If has no fallback, so posPrinterDic has to
            ' leave an entry under tempDiviceName. errCodeDic is called only on this path,
            ' together with the first use of a device name.
            Call fMainForm.posPrinterDic(tempDiviceName)
            ' The ResultCode and ResultCodeExtended branches read fMainForm.dicErrCode(0) instead
            ' of the printer. Nothing in this method writes to dicErrCode, so what those two
            ' branches report depends on whatever that collection holds when the call is made.
            Call fMainForm.errCodeDic()
        End If

        ' Every branch below reads through this one instance, so each value reflects the device's
        ' present open, claimed or enabled state. Nothing in this method opens, claims or enables
        ' the device.
        PrinterInstance = fMainForm.frmOposPrinter.dicPrinter(tempDiviceName)

        ' Each Case lists the name first and its number second, and both are compared as whole
        ' strings. So "1" selects CapPowerReporting, but "01" or " 1" matches nothing.
        Select Case name
            Case Is = "BinaryConversion", "0"
            Case Is = "CapPowerReporting", "1"
                ' Each branch that assigns anything writes a fixed name literal, not the string it
                ' matched. A caller that passed "1" therefore gets "CapPowerReporting" back in
                ' PropertyName without keeping its own number-to-name table. PropertyCont carries
                ' the fixed Japanese description of the property itself, and PropertyValueCont
                ' describes the current value.
                PropertyData.PropertyName = "CapPowerReporting"
                PropertyData.PropertyCont = "電源通知能力の識別"
                ' Under Option Strict Off an enum-valued property converts implicitly to its
                ' underlying Integer, so the cases below compare raw numbers. A value that is not
                ' listed sets neither PropertyValue nor PropertyValueCont.
                LongConstant = PrinterInstance.CapPowerReporting
                ' Example: a printer whose CapPowerReporting converts to 2 takes the third case
                ' and ends with PropertyValue "OPOS_PR_ADVANCED". A 0 gives "OPOS_PR_NONE". The
                ' three codes run consecutively from 0 in the same order as the cases.
                Select Case LongConstant
                    Case Is = 0
                        PropertyData.PropertyValue = "OPOS_PR_NONE"
                        PropertyData.PropertyValueCont = "機能無し"
                    Case Is = 1
                        PropertyData.PropertyValue = "OPOS_PR_STANDARD"
                        PropertyData.PropertyValueCont = "２種通知"
                    Case Is = 2
                        PropertyData.PropertyValue = "OPOS_PR_ADVANCED"
                        PropertyData.PropertyValueCont = "３種通知"
                End Select
            Case Is = "CheckHealthText", "2"
                ' The name written back here is CHECK_HEALTH_TEXT, not the case label
                ' CheckHealthText. Code that looks results up by the returned PropertyName has to
                ' use that spelling for this property.
                PropertyData.PropertyName = "CHECK_HEALTH_TEXT"
                PropertyData.PropertyCont = "セルフチェック"
                ' Only the name, the description and the raw text are set. PropertyValueCont keeps
                ' whatever the caller's PropertyData already held.
                PropertyData.PropertyValue = PrinterInstance.CheckHealthText
            Case Is = "Claimed", "3"
                PropertyData.PropertyName = "Claimed"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの排他アクセス権の状態"
                ' In Visual Basic a Boolean assigned to an Integer gives -1 for True and 0 for
                ' False. That is why the two-state branches test -1 and 0 rather than 1 and 0.
                LongConstant = PrinterInstance.Claimed
                ' A Boolean converts only to -1 or 0, so one of these two inner cases always runs.
                ' This branch therefore always overwrites both value fields, and so do the other
                ' branches that test -1 and 0 on a Boolean property. The numeric-code branches
                ' differ: they can leave both fields untouched.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "獲得"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "解放"
                End Select
            Case Is = "DeviceEnabled", "4"
                PropertyData.PropertyName = "DeviceEnabled"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの動作状態"
                LongConstant = PrinterInstance.DeviceEnabled
                ' Example: once the device has been enabled the property reads True, converts to
                ' -1, and the result is "True" with "イネーブル". A disabled device gives 0, "False"
                ' and "ディセーブル".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "イネーブル"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "ディセーブル"
                End Select
            Case Is = "FreezeEvents", "5"
                PropertyData.PropertyName = "FreezeEvents"
                PropertyData.PropertyCont = "コントロールの凍結/凍結解除"
                LongConstant = PrinterInstance.FreezeEvents
                ' FreezeEvents is a setting held on the instance, not a hardware reading. The
                ' branch reports whichever setting is current and never writes it, so reading it
                ' here does not freeze or release events.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "凍結"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "凍結解除"
                End Select
            Case Is = "OutputID", "6"
                PropertyData.PropertyName = "OutputID"
                PropertyData.PropertyCont = "直前に開始した非同期出力の拡張子を保持"
                LongConstant = PrinterInstance.OutputID
                ' The value is the number's own text, e.g. 12 becomes "12", with the fixed
                ' description "ID".
                PropertyData.PropertyValue = PrinterInstance.OutputID.ToString
                PropertyData.PropertyValueCont = "ID"
            Case Is = "PowerNotify", "7"
                PropertyData.PropertyName = "PowerNotify"
                PropertyData.PropertyCont = "アプリケーションから設定された電源通知機能"
                LongConstant = PrinterInstance.PowerNotify
                ' This is a 0/1 setting rather than a Boolean, so enabled is 1, not -1.
                Select Case LongConstant
                    ' Example: with notification turned on the property converts to 1 and yields
                    ' "OPOS_PN_ENABLED" with "通知". Any value other than 0 or 1 matches neither
                    ' case and leaves both value fields from an earlier call.
                    Case Is = 0
                        PropertyData.PropertyValue = "OPOS_PN_DISABLED"
                        PropertyData.PropertyValueCont = "非通知"
                    Case Is = 1
                        PropertyData.PropertyValue = "OPOS_PN_ENABLED"
                        PropertyData.PropertyValueCont = "通知"
                End Select
            Case Is = "PowerState", "8"
                PropertyData.PropertyName = "PowerState"
                PropertyData.PropertyCont = "電源状態通知"
                LongConstant = PrinterInstance.PowerState
                Select Case LongConstant
                    ' The power states are the consecutive codes 2000 to 2004. Anything else
                    ' leaves the value fields unchanged.
                    Case Is = 2000
                        PropertyData.PropertyValue = "OPOS_PS_UNKNOWN"
                        PropertyData.PropertyValueCont = "不明"
                    ' Example: a reading of 2001 is 2000 + 1, the second listed state, and yields
                    ' "OPOS_PS_ONLINE" with "オンライン". 2004 is the last listed code and is shown as
                    ' the combined off-or-offline state.
                    Case Is = 2001
                        PropertyData.PropertyValue = "OPOS_PS_ONLINE"
                        PropertyData.PropertyValueCont = "オンライン"
                    Case Is = 2002
                        PropertyData.PropertyValue = "OPOS_PS_OFF"
                        PropertyData.PropertyValueCont = "電源オフ"
                    Case Is = 2003
                        PropertyData.PropertyValue = "OPOS_PS_OFFLINE"
                        PropertyData.PropertyValueCont = "オフライン"
                    Case Is = 2004
                        PropertyData.PropertyValue = "OPOS_PS_OFF_OFFLINE"
                        PropertyData.PropertyValueCont = "オフラインOR電源オフ"
                End Select
            Case Is = "ResultCode", "9"
                PropertyData.PropertyName = "ResultCode"
                PropertyData.PropertyCont = "Property変更時の戻り値の取得"
                ' Like the next branch, this reads entry 0 of fMainForm.dicErrCode and not the
                ' printer. CStr turns the number into plain decimal text with no name lookup and
                ' no leading space, so 0 becomes "0" and 106 becomes "106".
                LongConstant = fMainForm.dicErrCode(0).ResultCode
                PropertyData.PropertyValue = CStr(LongConstant)
                ' Clearing PropertyValueCont to "" stops the description of a previously shown
                ' property from staying next to this bare number.
                PropertyData.PropertyValueCont = ""
            Case Is = "ResultCodeExtended", "10"
                PropertyData.PropertyName = "ResultCodeExtended"
                PropertyData.PropertyCont = "クラス固有のエラー情報"
                ' Read from entry 0 of fMainForm.dicErrCode rather than from PrinterInstance. The
                ' same entry 0 is read whichever printer is selected.
                LongConstant = fMainForm.dicErrCode(0).ResultCodeExtended
                ' Codes 201 to 216 get their constant name but no description. PropertyValueCont
                ' is not touched anywhere in this branch.
                Select Case LongConstant
                    Case Is = 201
                        PropertyData.PropertyValue = "OPOS_EPTR_COVER_OPEN"
                    Case Is = 202
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_EMPTY"
                    Case Is = 203
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_EMPTY"
                    Case Is = 204
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_EMPTY"
                    Case Is = 205
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_FORM"
                    Case Is = 206
                        PropertyData.PropertyValue = "OPOS_EPTR_TOOBIG"
                    Case Is = 207
                        PropertyData.PropertyValue = "OPOS_EPTR_BADFORMAT"
                    Case Is = 208
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_REMOVED"
                    Case Is = 209
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_EMPTY"
                    Case Is = 210
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_HEAD_CLEANING"
                    Case Is = 211
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_REMOVED"
                    Case Is = 212
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_EMPTY"
                    Case Is = 213
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_HEAD_CLEANING"
                    Case Is = 214
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_REMOVED"
                    Case Is = 215
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_EMPTY"
                    Case Is = 216
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_HEAD_CLEANING"
                    ' Any other extended code is shown as plain decimal text, e.g. 300 becomes
                    ' "300". This way a code without a name still appears.
                    Case Else
                        PropertyData.PropertyValue = CStr(LongConstant)
                End Select
            Case Is = "State", "11"
                PropertyData.PropertyName = "State"
                PropertyData.PropertyCont = "コントロールの状態"
                LongConstant = PrinterInstance.State
                ' Example: a reading of 2 takes the second case and shows "OPOS_S_IDLE" with "正常",
                ' and 4 shows "OPOS_S_ERROR" with "エラー". Codes outside 1 to 4, including 0, match
                ' nothing and leave both value fields as the caller passed them.
                Select Case LongConstant
                    Case Is = 1
                        PropertyData.PropertyValue = "OPOS_S_CLOSED"
                        PropertyData.PropertyValueCont = "クローズ"
                    Case Is = 2
                        PropertyData.PropertyValue = "OPOS_S_IDLE"
                        PropertyData.PropertyValueCont = "正常"
                    Case Is = 3
                        PropertyData.PropertyValue = "OPOS_S_BUSY"
                        PropertyData.PropertyValueCont = "ビジー"
                    Case Is = 4
                        PropertyData.PropertyValue = "OPOS_S_ERROR"
                        PropertyData.PropertyValueCont = "エラー"
                End Select
            Case Is = "ControlObjectDescription", "12"
            Case Is = "ControlObjectVersion", "13"
            Case Is = "ServiceObjectDescription", "14"
                PropertyData.PropertyName = "ServiceObjectDescription"
                PropertyData.PropertyCont = "サービスオブジェクト製造会社情報"
                ' The string is copied as the instance returns it, with no trimming and no table
                ' lookup, so an empty description from the service object shows up as an empty
                ' value. PropertyValueCont is not written in this branch or in the three that
                ' follow (cases 15 to 17).
                PropertyData.PropertyValue = PrinterInstance.ServiceObjectDescription
            Case Is = "ServiceObjectVersion", "15"
                PropertyData.PropertyName = "ServiceObjectVersion"
                PropertyData.PropertyCont = "サービスオブジェクトバージョン情報"
                ' ToString formats whatever type ServiceObjectVersion has. The text therefore
                ' follows that type's own format and is not mapped through a table like the
                ' code-valued branches.
                PropertyData.PropertyValue = PrinterInstance.ServiceObjectVersion.ToString
            Case Is = "DeviceDescription", "16"
                PropertyData.PropertyName = "DeviceDescription "
                PropertyData.PropertyCont = "デバイスを識別する文字列"
                ' Read straight from the instance found under tempDiviceName. Which device's
                ' description appears therefore depends on which combo-box entry was selected when
                ' the method ran.
                PropertyData.PropertyValue = PrinterInstance.DeviceDescription
            Case Is = "DeviceName", "17"
                PropertyData.PropertyName = "DeviceName"
                PropertyData.PropertyCont = "デバイスを識別する文字列(短縮)"
                ' This DeviceName comes from the instance and is not copied from tempDiviceName.
                ' The combo-box entry is only the key that found the instance, so the two strings
                ' come from different sources.
                PropertyData.PropertyValue = PrinterInstance.DeviceName
            Case Is = "CapCharacterSet", "18"
                PropertyData.PropertyName = "CapCharacterSet"
                PropertyData.PropertyCont = "印刷可能な文字設定"
                LongConstant = PrinterInstance.CapCharacterSet
                ' ASCII is 998, the same number CharacterSet uses for its ASCII setting, while the
                ' other codes are small. Each case tests one exact value, so their order does not
                ' matter.
                Select Case LongConstant
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CCS_ALPHA"
                        PropertyData.PropertyValueCont = "アルファベット等"
                    Case Is = 998
                        PropertyData.PropertyValue = "PTR_CCS_ASCII"
                        PropertyData.PropertyValueCont = "ASCII"
                    Case Is = 10
                        PropertyData.PropertyValue = "PTR_CCS_KANA"
                        PropertyData.PropertyValueCont = "半角カタカナ"
                    Case Is = 11
                        PropertyData.PropertyValue = "PTR_CCS_KANJI"
                        PropertyData.PropertyValueCont = "漢字"
                End Select
            ' Cases 19 to 21 report whether two stations can print at the same time, one station
            ' pair per branch. All three use the same pair of value descriptions, "同時印刷可" and
            ' "同時印刷不可", so only PropertyName and PropertyCont tell the three results apart.
            Case Is = "CapConcurrentJrnRec", "19"
                PropertyData.PropertyName = "CapConcurrentJrnRec"
                PropertyData.PropertyCont = "ジャーナルとレシートの同時印刷"
                LongConstant = PrinterInstance.CapConcurrentJrnRec
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "同時印刷可"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同時印刷不可"
                End Select
            Case Is = "CapConcurrentJrnSlp", "20"
                PropertyData.PropertyName = "CapConcurrentJrnSlp"
                PropertyData.PropertyCont = "ジャーナルとスリップの同時印刷"
                LongConstant = PrinterInstance.CapConcurrentJrnSlp
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "同時印刷可"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同時印刷不可"
                End Select
            Case Is = "CapConcurrentRecSlp", "21"
                PropertyData.PropertyName = "CapConcurrentRecSlp"
                PropertyData.PropertyCont = "レシートとスリップの同時印刷"
                LongConstant = PrinterInstance.CapConcurrentRecSlp
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "同時印刷可"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同時印刷不可"
                End Select
            Case Is = "CapCoverSensor", "22"
                PropertyData.PropertyName = "CapCoverSensor"
                PropertyData.PropertyCont = "カバーセンサーの有無"
                LongConstant = PrinterInstance.CapCoverSensor
                ' Sensor-presence branches describe True as "有り" (present) and False as "無し"
                ' (absent), not with the "可能"/"不可能" pair used for print features. Most of the
                ' empty and near-end sensor branches further down follow this one.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            Case Is = "CapJrn2Color", "23"
                PropertyData.PropertyName = "CapJrn2Color"
                PropertyData.PropertyCont = "ジャーナルの２色印刷"
                LongConstant = PrinterInstance.CapJrn2Color
                ' Cases 23 to 34 cover the journal station. Apart from the cartridge-sensor and
                ' colour branches, each one reads a single Boolean and maps -1 and 0. The receipt
                ' block (35 to 55) and the slip block (56 to 74) repeat this layout, so keeping
                ' the three stations consistent means editing each block in turn.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapJrnBold", "24"
                PropertyData.PropertyName = "CapJrnBold"
                PropertyData.PropertyCont = "ジャーナルのボールド属性"
                LongConstant = PrinterInstance.CapJrnBold
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapJrnCartridgeSensor", "25"
                PropertyData.PropertyName = "CapJrnCartridgeSensor"
                PropertyData.PropertyCont = "ジャーナルカートリッジセンサー"
                LongConstant = PrinterInstance.CapJrnCartridgeSensor
                Select Case LongConstant
                    ' The sensor values are single bits (1, 2, 4, 8). A report that sets more than
                    ' one, such as 1 + 4 = 5, matches no case and leaves the value fields as they
                    ' were.
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "無し"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_CART_EMPRY"
                        PropertyData.PropertyValueCont = "空"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "クリーニング中"
                End Select
            Case Is = "CapJrnColor", "26"
                PropertyData.PropertyName = "CapJrnColor"
                PropertyData.PropertyCont = "ジャーナルカラー印刷"
                LongConstant = PrinterInstance.CapJrnColor
                Select Case LongConstant
                    ' 0 means no colour support. The other values are single bits, 1 to 64 and 256
                    ' to 1024. Each case tests one exact value, so a sum such as primary plus
                    ' cyan, 1 + 256 = 257, matches none of them and leaves both value fields
                    ' unchanged.
                    Case Is = 0
                        ' For 0 the value text is the digit "0" rather than a constant name, and
                        ' the description says colour printing is not supported. Every other
                        ' matched value gets a constant name.
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "ジャーナルカラー印刷はサポートされていません"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_COLOR_PRIMARY"
                        PropertyData.PropertyValueCont = "プライマリカートリッジ搭載"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM1"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ１搭載"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM2"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ２搭載"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM3"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ３搭載"
                    Case Is = 16
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM4"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ４搭載"
                    Case Is = 32
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM5"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ５搭載"
                    Case Is = 64
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM6"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ６搭載"
                    Case Is = 256
                        PropertyData.PropertyValue = "PTR_COLOR_CYAN"
                        PropertyData.PropertyValueCont = "シアンカートリッジ搭載"
                    Case Is = 512
                        PropertyData.PropertyValue = "PTR_COLOR_MAGENTA"
                        PropertyData.PropertyValueCont = "マジェンダ搭載"
                    Case Is = 1024
                        PropertyData.PropertyValue = "PTR_COLOR_YELLOW"
                        PropertyData.PropertyValueCont = "イエローカートリッジ搭載"
                    ' Integer.MinValue has only the top bit set (&H80000000 = -2147483648), and it
                    ' is the full-colour flag here. It stands apart from the low bits tested
                    ' above.
                    Case Is = Integer.MinValue
                        PropertyData.PropertyValue = "PTR_COLOR_FULL"
                        PropertyData.PropertyValueCont = "フルカラー印字可"
                End Select
            Case Is = "CapJrnDhigh", "27"
                PropertyData.PropertyName = "CapJrnDhigh"
                PropertyData.PropertyCont = "ジャーナルの縦倍角属性"
                LongConstant = PrinterInstance.CapJrnDHigh
                ' Example: a printer that can print double-high journal text reports True, which
                ' converts to -1 and shows "True" with "可能". Without that ability it reports 0 and
                ' shows "False" with "不可能".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapJrnDwide", "28"
                PropertyData.PropertyName = "CapJrnDwide"
                PropertyData.PropertyCont = "ジャーナルの横倍角属性"
                LongConstant = PrinterInstance.CapJrnDWide
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapJrnDwideDhigh", "29"
                PropertyData.PropertyName = "CapJrnDwideDhigh "
                PropertyData.PropertyCont = "ジャーナルの縦横倍角属性"
                LongConstant = PrinterInstance.CapJrnDWideDHigh
                ' Double-wide-double-high is a capability of its own with its own property. It is
                ' read independently of the double-high and double-wide branches just above, so
                ' all three can differ for one printer.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapJrnEmptySensor", "30"
                PropertyData.PropertyName = "CapJrnEmptySensor "
                PropertyData.PropertyCont = "ジャーナルの用紙無しセンサ"
                LongConstant = PrinterInstance.CapJrnEmptySensor
                ' This is a capability: True means the journal has a paper-empty sensor, not that
                ' the paper has run out. The live paper state is JrnEmpty, case "87".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            Case Is = "CapJrnItalic", "31"
                PropertyData.PropertyName = "CapJrnItalic "
                PropertyData.PropertyCont = "ジャーナルのイタリック属性"
                LongConstant = PrinterInstance.CapJrnItalic
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapJrnNearEndSensor", "32"
                PropertyData.PropertyName = "CapJrnNearEndSensor "
                PropertyData.PropertyCont = "ジャーナルのニアエンドセンサ"
                LongConstant = PrinterInstance.CapJrnNearEndSensor
                ' Also a capability, saying whether a near-end sensor exists. The live near-end
                ' state of the roll is JrnNearEnd, case "94".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            Case Is = "CapJrnPresent", "33"
                PropertyData.PropertyName = "CapJrnPresent  "
                PropertyData.PropertyCont = "ジャーナル印刷"
                LongConstant = PrinterInstance.CapJrnPresent
                ' Example: a printer without a journal station reports False here, giving "False"
                ' and "不可能". The other journal branches still read their properties whatever this
                ' one reports, because no branch checks it first.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapJrnUnderline", "34"
                PropertyData.PropertyName = "CapJrnUnderline  "
                PropertyData.PropertyCont = "ジャーナルアンダーライン属性"
                LongConstant = PrinterInstance.CapJrnUnderline
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRec2Color", "35"
                PropertyData.PropertyName = "CapRec2Color"
                PropertyData.PropertyCont = "レシートの２色印刷"
                LongConstant = PrinterInstance.CapRec2Color
                ' The receipt block starts here. It mirrors the journal entries and adds
                ' receipt-only capabilities: bar code, bitmap, rotation, stamp, paper cut and mark
                ' feed.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecBarCode", "36"
                PropertyData.PropertyName = "CapRecBarCode "
                PropertyData.PropertyCont = "レシートのバーコード印刷"
                LongConstant = PrinterInstance.CapRecBarCode
                ' This says only whether receipt bar codes can be printed. The directions a bar
                ' code may be rotated to are a separate list, read in case "96".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecBitmap", "37"
                PropertyData.PropertyName = "CapRecBitmap "
                PropertyData.PropertyCont = "レシートのビットマップ印刷"
                LongConstant = PrinterInstance.CapRecBitmap
                ' Example: True converts to -1 and gives "True" with "可能". The branch reports only
                ' the capability and does not try to print a bitmap.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecBold", "38"
                PropertyData.PropertyName = "CapRecBold"
                PropertyData.PropertyCont = "レシートのボールド属性"
                LongConstant = PrinterInstance.CapRecBold
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecCartridgeSensor", "39"
                PropertyData.PropertyName = "CapRecCartridgeSensor"
                PropertyData.PropertyCont = "レシートカートリッジセンサー"
                LongConstant = PrinterInstance.CapRecCartridgeSensor
                ' The same single-bit sensor table as the journal branch. For example 4 gives
                ' "PTR_CART_NEAREND", while 1 + 2 = 3 matches no case and leaves both value fields
                ' unchanged.
                Select Case LongConstant
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "無し"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "空"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "クリーニング中"
                End Select
            Case Is = "CapRecColor", "40"
                PropertyData.PropertyName = "CapRecColor"
                PropertyData.PropertyCont = "レシートカラー印刷"
                LongConstant = PrinterInstance.CapRecColor
                ' The same table as the journal colour branch. For example, a receipt reporting
                ' 512 shows "PTR_COLOR_MAGENTA", and 0 shows the digit "0" with the
                ' unsupported-colour description.
                Select Case LongConstant
                    Case Is = 0
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "レシートカラー印刷はサポートされていません"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_COLOR_PRIMARY"
                        PropertyData.PropertyValueCont = "プライマリカートリッジ搭載"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM1"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ１搭載"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM2"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ２搭載"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM3"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ３搭載"
                    Case Is = 16
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM4"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ４搭載"
                    Case Is = 32
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM5"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ５搭載"
                    Case Is = 64
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM6"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ６搭載"
                    Case Is = 256
                        PropertyData.PropertyValue = "PTR_COLOR_CYAN"
                        PropertyData.PropertyValueCont = "シアンカートリッジ搭載"
                    Case Is = 512
                        PropertyData.PropertyValue = "PTR_COLOR_MAGENTA"
                        PropertyData.PropertyValueCont = "マジェンダ搭載"
                    Case Is = 1024
                        PropertyData.PropertyValue = "PTR_COLOR_YELLOW"
                        PropertyData.PropertyValueCont = "イエローカートリッジ搭載"
                    ' Only exactly Integer.MinValue matches here. Full colour combined with any
                    ' low bit, such as Integer.MinValue + 1 = -2147483647, matches nothing and
                    ' leaves both value fields unchanged.
                    Case Is = Integer.MinValue
                        PropertyData.PropertyValue = "PTR_COLOR_FULL"
                        PropertyData.PropertyValueCont = "フルカラー印字可"
                End Select
            Case Is = "CapRecDhigh", "41"
                PropertyData.PropertyName = "CapRecDhigh"
                PropertyData.PropertyCont = "レシートの縦倍角属性"
                LongConstant = PrinterInstance.CapRecDHigh
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecDwide", "42"
                PropertyData.PropertyName = "CapRecDwide"
                PropertyData.PropertyCont = "レシートの横倍角属性"
                LongConstant = PrinterInstance.CapRecDWide
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecDwideDhigh", "43"
                PropertyData.PropertyName = "CapRecDwideDhigh "
                PropertyData.PropertyCont = "レシートの縦横倍角属性"
                LongConstant = PrinterInstance.CapRecDWideDHigh
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecEmptySensor", "44"
                PropertyData.PropertyName = "CapRecEmptySensor "
                PropertyData.PropertyCont = "レシートの用紙無しセンサ"
                LongConstant = PrinterInstance.CapRecEmptySensor
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            Case Is = "CapRecItalic", "45"
                PropertyData.PropertyName = "CapRecItalic "
                PropertyData.PropertyCont = "レシートのイタリック属性"
                LongConstant = PrinterInstance.CapRecItalic
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecLeft90", "46"
                PropertyData.PropertyName = "CapRecLeft90"
                PropertyData.PropertyCont = "レシートの左90度回転属性"
                LongConstant = PrinterInstance.CapRecLeft90
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecMarkFeed", "47"
                PropertyData.PropertyName = "CapRecMarkFeed"
                PropertyData.PropertyCont = "マーク付き用紙の制御機能"
                LongConstant = PrinterInstance.CapRecMarkFeed
                ' Mark feed is a bit set: 0 means unsupported, and 1, 2, 4 and 8 are the single
                ' feed targets. A printer able to feed to both take-up and cutter would report 1 +
                ' 2 = 3, which matches no case and leaves both value fields as they were.
                Select Case LongConstant
                    Case Is = 0
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "マーク付き用紙の制御機能はサポートされていません"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_MF_TO_TAKEUP"
                        PropertyData.PropertyValueCont = "取り出せる位置までフィード可"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_MF_TO_CUTTER"
                        PropertyData.PropertyValueCont = "自動カッターのカット位置までフィード可"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_MF_TO_CURRENT_TOF"
                        PropertyData.PropertyValueCont = "先頭へフィード"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_MF_TO_NEXT_TOF"
                        PropertyData.PropertyValueCont = "次の先頭へフィード"
                End Select
            Case Is = "CapRecNearEndSensor", "48"
                PropertyData.PropertyName = "CapRecNearEndSensor"
                PropertyData.PropertyCont = "レシートのニアエンドセンサ"
                LongConstant = PrinterInstance.CapRecNearEndSensor
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            Case Is = "CapRecPapercut", "49"
                PropertyData.PropertyName = "CapRecPapercut"
                PropertyData.PropertyCont = "レシートの用紙カット機能"
                LongConstant = PrinterInstance.CapRecPaperCut
                ' This reads the paper-cut capability only. The number of lines the paper must
                ' advance before a cut is a separate count, read in case "105".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecPresent", "50"
                PropertyData.PropertyName = "CapRecPresent"
                PropertyData.PropertyCont = "レシート印刷"
                LongConstant = PrinterInstance.CapRecPresent
                ' Example: a printer that has a receipt station reports True, giving "True" and
                ' "可能". As with the journal, no other receipt branch checks this first.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecRight90", "51"
                PropertyData.PropertyName = "CapRecRight90"
                PropertyData.PropertyCont = "レシートの右90度回転属性"
                LongConstant = PrinterInstance.CapRecRight90
                ' Left 90, right 90 and 180-degree rotation are three separate Booleans, one
                ' branch each. The rotation currently chosen for bar codes is RotateSpecial, case
                ' "110".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecRotate180", "52"
                PropertyData.PropertyName = "CapRecRotate180"
                PropertyData.PropertyCont = "レシートの180度回転属性"
                LongConstant = PrinterInstance.CapRecRotate180
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecStamp", "53"
                PropertyData.PropertyName = "CapRecStamp"
                PropertyData.PropertyCont = "レシートのスタンプ印刷"
                LongConstant = PrinterInstance.CapRecStamp
                ' Example: a printer that can print receipt stamps reports True, which becomes -1
                ' and shows "True" with "可能".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecUnderline", "54"
                PropertyData.PropertyName = "CapRecUnderline"
                PropertyData.PropertyCont = "レシートのアンダーライン属性"
                LongConstant = PrinterInstance.CapRecUnderline
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapRecUnderline", "55"
                PropertyData.PropertyName = "CapRecUnderline"
                PropertyData.PropertyCont = "レシートのアンダーライン属性"
                LongConstant = PrinterInstance.CapRecUnderline
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlp2Color", "56"
                PropertyData.PropertyName = "CapSlp2Color"
                PropertyData.PropertyCont = "スリップの２色印刷"
                LongConstant = PrinterInstance.CapSlp2Color
                ' The slip block starts here and follows the journal and receipt layout. Its
                ' slip-only entries are two-sided printing, the full-slip type and the current
                ' print side.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpBarCode", "57"
                PropertyData.PropertyName = "CapSlpBarCode"
                PropertyData.PropertyCont = "スリップのバーコード印刷"
                LongConstant = PrinterInstance.CapSlpBarCode
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpBitmap", "58"
                PropertyData.PropertyName = "CapSlpBitmap"
                PropertyData.PropertyCont = "スリップのビットマップ印刷"
                LongConstant = PrinterInstance.CapSlpBitmap
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpBold", "59"
                PropertyData.PropertyName = "CapSlpBold"
                PropertyData.PropertyCont = "スリップのボールド属性"
                LongConstant = PrinterInstance.CapSlpBold
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpBothSidesPrint", "60"
                PropertyData.PropertyName = "CapSlpBothSidesPrint"
                PropertyData.PropertyCont = "スリップ両面印刷機能"
                LongConstant = PrinterInstance.CapSlpBothSidesPrint
                ' Two-sided slip printing is a slip-only capability. The face currently in use is
                ' reported separately by SlpPrintSide, case "126".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpCartridgeSensor", "61"
                PropertyData.PropertyName = "CapSlpCartridgeSensor"
                PropertyData.PropertyCont = "スリップカートリッジセンサー"
                LongConstant = PrinterInstance.CapSlpCartridgeSensor
                ' The slip cartridge sensor uses the same single-bit codes 1, 2, 4 and 8 as the
                ' journal and receipt branches. For example 8 gives "PTR_CART_CLEANING" with
                ' "クリーニング中".
                Select Case LongConstant
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "無し"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_CART_EMPRY"
                        PropertyData.PropertyValueCont = "空"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "クリーニング中"
                End Select
            Case Is = "CapSlpColor", "62"
                PropertyData.PropertyName = "CapSlpColor"
                PropertyData.PropertyCont = "スリップカラー印刷"
                LongConstant = PrinterInstance.CapSlpColor
                ' The same colour table as the journal and receipt branches. For example 1024
                ' gives "PTR_COLOR_YELLOW", while 1024 + 256 = 1280 matches none of the cases.
                Select Case LongConstant
                    Case Is = 0
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "スリップカラー印刷はサポートされていません"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_COLOR_PRIMARY"
                        PropertyData.PropertyValueCont = "プライマリカートリッジ搭載"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM1"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ１搭載"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM2"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ２搭載"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM3"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ３搭載"
                    Case Is = 16
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM4"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ４搭載"
                    Case Is = 32
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM5"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ５搭載"
                    Case Is = 64
                        PropertyData.PropertyValue = "PTR_COLOR_CUSTOM6"
                        PropertyData.PropertyValueCont = "カスタムカートリッジ６搭載"
                    Case Is = 256
                        PropertyData.PropertyValue = "PTR_COLOR_CYAN"
                        PropertyData.PropertyValueCont = "シアンカートリッジ搭載"
                    Case Is = 512
                        PropertyData.PropertyValue = "PTR_COLOR_MAGENTA"
                        PropertyData.PropertyValueCont = "マジェンダ搭載"
                    Case Is = 1024
                        PropertyData.PropertyValue = "PTR_COLOR_YELLOW"
                        PropertyData.PropertyValueCont = "イエローカートリッジ搭載"
                    Case Is = Integer.MinValue
                        PropertyData.PropertyValue = "PTR_COLOR_FULL"
                        PropertyData.PropertyValueCont = "フルカラー印字可"
                End Select
            Case Is = "CapSlpDhigh", "63"
                PropertyData.PropertyName = "CapSlpDhigh"
                PropertyData.PropertyCont = "スリップの縦倍角属性"
                LongConstant = PrinterInstance.CapSlpDHigh
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpDwide", "64"
                PropertyData.PropertyName = "CapSlpDwide"
                PropertyData.PropertyCont = "スリップの横倍角属性"
                LongConstant = PrinterInstance.CapSlpDWide
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpDwideDhigh", "65"
                PropertyData.PropertyName = "CapSlpDwideDhigh"
                PropertyData.PropertyCont = "スリップの縦横倍角属性"
                LongConstant = PrinterInstance.CapSlpDWideDHigh
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpEmptySensor", "66"
                PropertyData.PropertyName = "CapSlpEmptySensor"
                PropertyData.PropertyCont = "スリップの用紙無しセンサ"
                LongConstant = PrinterInstance.CapSlpEmptySensor
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "有り"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "無し"
                End Select
            Case Is = "CapSlpFullslip", "67"
                PropertyData.PropertyName = "CapSlpFullslip"
                PropertyData.PropertyCont = "スリップのフルスリップ"
                LongConstant = PrinterInstance.CapSlpFullSlip
                ' Here both values name a kind of printer instead of yes or no. True is described
                ' as a full-slip type and False as a validation type, so False does not mean the
                ' slip station is missing. Whether a slip station exists is CapSlpPresent, case
                ' "71".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "フルスリップ型"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "バリデーション型"
                End Select
            Case Is = "CapSlpItalic", "68"
                PropertyData.PropertyName = "CapSlpItalic"
                PropertyData.PropertyCont = "スリップのイタリック属性"
                LongConstant = PrinterInstance.CapSlpItalic
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpLeft90", "69"
                PropertyData.PropertyName = "CapSlpLeft90"
                PropertyData.PropertyCont = "スリップの左90度回転属性"
                LongConstant = PrinterInstance.CapSlpLeft90
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpNearEndSensor", "70"
                PropertyData.PropertyName = "CapSlpNearEndSensor"
                PropertyData.PropertyCont = "スリップの用紙ニアエンドセンサ"
                LongConstant = PrinterInstance.CapSlpNearEndSensor
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpPresent", "71"
                PropertyData.PropertyName = "CapSlpPresent"
                PropertyData.PropertyCont = "スリップ印刷"
                LongConstant = PrinterInstance.CapSlpPresent
                ' Example: a printer without a slip station reports False and shows "False" with
                ' "不可能". The slip branches around it still read their own properties
                ' independently.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpRight90", "72"
                PropertyData.PropertyName = "CapSlpRight90"
                PropertyData.PropertyCont = "スリップの右90度回転属性"
                LongConstant = PrinterInstance.CapSlpRight90
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpRotate180", "73"
                PropertyData.PropertyName = "CapSlpRotate180"
                PropertyData.PropertyCont = "スリップの180度回転属性"
                LongConstant = PrinterInstance.CapSlpRotate180
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapSlpUnderline", "74"
                PropertyData.PropertyName = "CapSlpUnderline"
                PropertyData.PropertyCont = "スリップのアンダーライン属性"
                LongConstant = PrinterInstance.CapSlpUnderline
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CapTransaction", "75"
                PropertyData.PropertyName = "CapTransaction"
                PropertyData.PropertyCont = "Printerの一括処理"
                LongConstant = PrinterInstance.CapTransaction
                ' Transaction support belongs to the printer as a whole rather than to one
                ' station, and this branch reads it after the slip block. True maps to "可能" and
                ' False to "不可能".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select
            Case Is = "CartridgeNotify", "76"
                PropertyData.PropertyName = "CartridgeNotify"
                PropertyData.PropertyCont = "カートリッジの状態通知機能"
                LongConstant = PrinterInstance.CartridgeNotify
                ' As with PowerNotify, this is a 0/1 setting, so 1 rather than -1 means enabled.
                Select Case LongConstant
                    Case Is = 0
                        PropertyData.PropertyValue = "PTR_CN_DISABLED"
                        PropertyData.PropertyValueCont = "無効"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CN_ENABLED"
                        PropertyData.PropertyValueCont = "有効"
                End Select
            Case Is = "CharacterSet", "77"
                PropertyData.PropertyName = "CharacterSet"
                PropertyData.PropertyCont = "キャラクタの設定"
                LongConstant = PrinterInstance.CharacterSet
                Select Case LongConstant
                    ' Between 991 and 999, only 997, 998 and 999 produce a value, and each gets a
                    ' fixed constant name rather than a number. For example 997 gives
                    ' "PTR_CS_UNICODE" with "UNICODEを設定".
                    Case Is = 997
                        PropertyData.PropertyValue = "PTR_CS_UNICODE"
                        PropertyData.PropertyValueCont = "UNICODEを設定"
                    Case Is = 998
                        PropertyData.PropertyValue = "PTR_CS_ASCII"
                        PropertyData.PropertyValueCont = "ASCIIを設定"
                    Case Is = 999
                        PropertyData.PropertyValue = "PTR_CS_WINDOWS"
                        PropertyData.PropertyValueCont = "WINDOWS ANSIを設定"
                    ' Case ranges include both ends. Values that fall between the listed ones
                    ' match nothing and leave both value fields unchanged. Examples are anything
                    ' below 101, 200 to 399, and 991 to 996. The exact codes 997 to 999 lie
                    ' outside every range, so the order of these cases does not matter.
                    Case 101 To 199
                        ' Str puts a leading space before a non-negative number, so 437 is shown
                        ' as " 437". CStr and ToString, used elsewhere in this method, add no such
                        ' space.
                        PropertyData.PropertyValue = Str(LongConstant)
                        PropertyData.PropertyValueCont = "デバイス特有のキャラクタ"
                    Case 400 To 990
                        PropertyData.PropertyValue = Str(LongConstant)
                        PropertyData.PropertyValueCont = "コードページを設定"
                    ' Is >= 1000 has no upper limit, so every code from 1000 up to
                    ' Integer.MaxValue lands here. For example 1252 becomes " 1252", with the
                    ' leading space that Str adds.
                    Case Is >= 1000
                        PropertyData.PropertyValue = Str(LongConstant)
                        PropertyData.PropertyValueCont = "WINDOWSのコードページを設定"
                End Select
            Case Is = "CharacterSetList", "78"
                PropertyData.PropertyName = "CharacterSetList"
                PropertyData.PropertyCont = "キャラクタ設定番号の文字列"
                ' The list text comes from OposProperty.ConvListProperty. PropertyValueCont is set
                ' to "" here, not left as it was.
                PropertyData.PropertyValue = OposProperty.ConvListProperty(PrinterInstance.CharacterSetList)
                PropertyData.PropertyValueCont = ""
            Case Is = "CoverOpen", "79"
                PropertyData.PropertyName = "CoverOpen"
                PropertyData.PropertyCont = "Printerカバー開閉状態"
                LongConstant = PrinterInstance.CoverOpen
                ' CoverOpen is a live state, not a capability: True means the cover is open now
                ' and shows "開いている". Whether the printer can detect the cover at all is
                ' CapCoverSensor, case "22".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "開いている"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "閉まっている"
                End Select
            Case Is = "ErrorLevel", "80"
                PropertyData.PropertyName = "ErrorLevel"
                PropertyData.PropertyCont = "エラーレベル"
                LongConstant = PrinterInstance.ErrorLevel
                ' The codes 1 to 3 run from no error to fatal. For example, 2 gives
                ' "PTR_EL_RECOVERABLE" with "復帰可能エラー". A 0 or any other value matches nothing and
                ' leaves both value fields unchanged.
                Select Case LongConstant
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_EL_NONE"
                        PropertyData.PropertyValueCont = "正常"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_EL_RECOVERABLE"
                        PropertyData.PropertyValueCont = "復帰可能エラー"
                    Case Is = 3
                        PropertyData.PropertyValue = "PTR_EL_FATAL"
                        PropertyData.PropertyValueCont = "復帰不可能エラー"
                End Select
            Case Is = "ErrorStation", "81"
                PropertyData.PropertyName = "ErrorStation"
                PropertyData.PropertyCont = "エラー時のPrinter保持"
                LongConstant = PrinterInstance.ErrorStation
                ' The single stations are bits 1, 2 and 4. The two-station codes are their sums,
                ' e.g. journal plus receipt is 1 + 2 = 3. The codes from 32771 up add 32768 to
                ' such a sum: 32768 + 3 = 32771, 32768 + 5 = 32773 and 32768 + 6 = 32774. Case
                ' order does not matter, since each case tests one exact value.
                Select Case LongConstant
                    ' Every listed code clears PropertyValueCont to "", so after a match only the
                    ' constant name is shown. A code that is not listed, such as 7 (1 + 2 + 4, all
                    ' three stations), leaves both value fields as they were.
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_S_JOURNAL"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_S_RECEIPT"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_S_SLIP"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 3
                        PropertyData.PropertyValue = "PTR_S_JOURNAL_RECEIPT"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 5
                        PropertyData.PropertyValue = "PTR_S_JOURNAL_SLIP"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 6
                        PropertyData.PropertyValue = "PTR_S_RECEIPT_SLIP"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 32771
                        PropertyData.PropertyValue = "PTR_TWO_RECEIPT_JOURNAL"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 32773
                        PropertyData.PropertyValue = "PTR_TWO_SLIP_JOURNAL"
                        PropertyData.PropertyValueCont = ""
                    Case Is = 32774
                        PropertyData.PropertyValue = "PTR_TWO_SLIP_RECEIPT"
                        PropertyData.PropertyValueCont = ""
                End Select
            Case Is = "ErrorString", "82"
                PropertyData.PropertyName = "ErrorString"
                PropertyData.PropertyCont = "エラーについての文字列"
                ' The error text is copied exactly as the instance returns it, and the description
                ' is cleared to "". An empty ErrorString therefore leaves both value fields empty.
                PropertyData.PropertyValue = PrinterInstance.ErrorString
                PropertyData.PropertyValueCont = ""
            Case Is = "FlagWhenIdle", "83"
                PropertyData.PropertyName = "FlagWhenIdle"
                PropertyData.PropertyCont = "アイドル状態時にイベント通知"
                LongConstant = PrinterInstance.FlagWhenIdle
                ' FlagWhenIdle is a setting, not a device state. The branch shows whether it is
                ' currently True or False and never changes it.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "通知する"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "通知しない"
                End Select
            Case Is = "FontTypefaceList", "84"
                PropertyData.PropertyName = "FontTypefaceList"
                PropertyData.PropertyCont = "Printerでサポートされているフォントを指定する文字列"
                ' The typeface names are joined with commas, so an empty list gives "".
                PropertyData.PropertyValue = String.Join(",", PrinterInstance.FontTypefaceList)
                PropertyData.PropertyValueCont = ""
            Case Is = "JrnCartridgeState", "85"
                PropertyData.PropertyName = "JrnCartridgeState"
                PropertyData.PropertyCont = "ジャーナルのカートリッジ状態"
                LongConstant = PrinterInstance.JrnCartridgeState
                Select Case LongConstant
                    ' 268435456 is 2^28 (&H10000000), far above the 0 to 8 codes below, so it
                    ' cannot collide with them. 0 means the cartridge is fine, while 1, 2, 4 and 8
                    ' are single-bit conditions. A value that combines two of them matches no
                    ' case.
                    Case Is = 268435456
                        PropertyData.PropertyValue = "PTR_CART_UNKNOWN"
                        PropertyData.PropertyValueCont = "カートリッジ状態を決定できない。"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "カートリッジが取り外されている。"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "カートリッジが空。"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "カートリッジがクリーニング中。"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "カートリッジがニアエンド。"
                    Case Is = 0
                        PropertyData.PropertyValue = "PTR_CART_OK"
                        PropertyData.PropertyValueCont = "カートリッジは正常。"
                End Select
            Case Is = "JrnCurrentCartridge", "86"
                PropertyData.PropertyName = "JrnCurrentCartridge"
                PropertyData.PropertyCont = "選択されているジャーナルのカートリッジ"
                ' Shown as the property's own ToString text, with no lookup table and an empty
                ' description.
                PropertyData.PropertyValue = PrinterInstance.JrnCurrentCartridge.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "JrnEmpty", "87"
                PropertyData.PropertyName = "JrnEmpty"
                PropertyData.PropertyCont = "ジャーナルの用紙状態"
                LongConstant = PrinterInstance.JrnEmpty
                ' This is the live paper state: True converts to -1 and shows "用紙切れ", meaning the
                ' journal is out of paper now. False shows "用紙有り".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "用紙切れ"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "用紙有り"
                End Select
            Case Is = "JrnLetterQuality", "88"
                PropertyData.PropertyName = "JrnLetterQuality"
                PropertyData.PropertyCont = "ジャーナルの印刷モード"
                LongConstant = PrinterInstance.JrnLetterQuality
                ' True is shown as high-quality mode and False as high-speed mode. The value is
                ' whichever mode is currently set on the instance, and the branch never changes
                ' it.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "高品質モード"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "高速モード"
                End Select
            Case Is = "JrnLineChars", "89"
                PropertyData.PropertyName = "JrnLineChars"
                PropertyData.PropertyCont = "ジャーナルの行文字幅"
                ' Example: a journal set to 42 characters per line shows "42" with the fixed
                ' description "文字数". No range check or lookup table is applied to the number.
                PropertyData.PropertyValue = PrinterInstance.JrnLineChars.ToString
                PropertyData.PropertyValueCont = "文字数"
            Case Is = "JrnLineCharsList", "90"
                PropertyData.PropertyName = "JrnLineCharsList"
                PropertyData.PropertyCont = "ジャーナルのサポートする行文字幅の文字列"
                ' Most list properties go through OposProperty.ConvListProperty: the character-set
                ' list, the journal, receipt and slip line-character lists, and both bar-code
                ' rotation lists. FontTypefaceList is the only one joined here with String.Join
                ' instead. Each of these branches clears PropertyValueCont to "".
                PropertyData.PropertyValue = OposProperty.ConvListProperty(PrinterInstance.JrnLineCharsList)
                PropertyData.PropertyValueCont = ""
            Case Is = "JrnLineHeight", "91"
                PropertyData.PropertyName = "JrnLineHeight"
                PropertyData.PropertyCont = "ジャーナルの行の高さ"
                ' Line height, spacing and width are expressed in the current MapMode unit
                ' (property 95). The same printer can therefore show different numbers here
                ' depending on MapMode.
                PropertyData.PropertyValue = PrinterInstance.JrnLineHeight.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "JrnLineSpacing", "92"
                PropertyData.PropertyName = "JrnLineSpacing"
                PropertyData.PropertyCont = "ジャーナルの行の高さ(行間スペースの高さ含む)"
                PropertyData.PropertyValue = PrinterInstance.JrnLineSpacing.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "JrnLineWidth", "93"
                PropertyData.PropertyName = "JrnLineWidth"
                PropertyData.PropertyCont = "ジャーナルの1行の幅"
                PropertyData.PropertyValue = PrinterInstance.JrnLineWidth.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "JrnNearEnd", "94"
                PropertyData.PropertyName = "JrnNearEnd"
                PropertyData.PropertyCont = "ジャーナルのニアエンド状態"
                LongConstant = PrinterInstance.JrnNearEnd
                ' Example: a journal roll close to its end reads True, which converts to -1 and
                ' shows "ニアエンド". Otherwise the result is "False" with "正常".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "正常"
                End Select
            Case Is = "MapMode", "95"
                PropertyData.PropertyName = "MapMode"
                PropertyData.PropertyCont = "Printerのマッピングモード"
                LongConstant = PrinterInstance.MapMode
                Select Case LongConstant
                    ' MapMode codes run from 1 to 4. The chosen unit governs how the line height,
                    ' spacing and width values (91 to 93, 103 to 106, 118 to 121) are read.
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_MM_DOTS"
                        PropertyData.PropertyValueCont = "POSPrinterのドット幅"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_MM_TWIPS"
                        PropertyData.PropertyValueCont = "1インチの1/1440"
                    Case Is = 3
                        PropertyData.PropertyValue = "PTR_MM_ENGLISH"
                        PropertyData.PropertyValueCont = "0.001インチ"
                    ' Example: under PTR_MM_METRIC a line height of 300 means 300 × 0.01 mm = 3
                    ' mm. Under PTR_MM_ENGLISH 1000 units make one inch, and under PTR_MM_TWIPS
                    ' 1440 units make one inch. Under PTR_MM_DOTS the figure is in printer dots.
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_MM_METRIC"
                        PropertyData.PropertyValueCont = "0.01ミリメータ"
                End Select
            Case Is = "RecBarCodeRotationList", "96"
                PropertyData.PropertyName = "RecBarCodeRotationList"
                PropertyData.PropertyCont = "レシートのバーコードが回転できる方向を示す文字列"
                ' The list of directions in which the receipt can rotate bar codes, formatted by
                ' the shared list helper. Whether bar codes can be printed on the receipt at all
                ' is CapRecBarCode, case "36".
                PropertyData.PropertyValue = OposProperty.ConvListProperty(PrinterInstance.RecBarCodeRotationList)
                PropertyData.PropertyValueCont = ""
            Case Is = "RecCartridgeState", "97"
                PropertyData.PropertyName = "RecCartridgeState"
                PropertyData.PropertyCont = "レシートのカートリッジ状態"
                LongConstant = PrinterInstance.RecCartridgeState
                ' The same table as JrnCartridgeState, applied to the receipt. For example 8 gives
                ' "PTR_CART_CLEANING", 0 gives "PTR_CART_OK", and 268435456 gives
                ' "PTR_CART_UNKNOWN".
                Select Case LongConstant
                    Case Is = 268435456
                        PropertyData.PropertyValue = "PTR_CART_UNKNOWN"
                        PropertyData.PropertyValueCont = "カートリッジ状態を決定できない。"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "カートリッジが取り外されている。"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "カートリッジが空。"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "カートリッジがクリーニング中。"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "カートリッジがニアエンド。"
                    Case Is = 0
                        PropertyData.PropertyValue = "PTR_CART_OK"
                        PropertyData.PropertyValueCont = "カートリッジは正常。"
                End Select
            Case Is = "RecCurrentCartridge", "98"
                PropertyData.PropertyName = "RecCurrentCartridge"
                PropertyData.PropertyCont = "選択されているレシートのカートリッジ"
                PropertyData.PropertyValue = PrinterInstance.RecCurrentCartridge.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "RecEmpty", "99"
                PropertyData.PropertyName = "RecEmpty"
                PropertyData.PropertyCont = "レシートの用紙状態"
                LongConstant = PrinterInstance.RecEmpty
                ' The live receipt paper state: True (-1) shows "用紙切れ" and False (0) shows "用紙有り".
                ' The capability to detect this is CapRecEmptySensor, case "44".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "用紙切れ"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "用紙有り"
                End Select
            Case Is = "RecLetterQuality", "100"
                PropertyData.PropertyName = "RecLetterQuality"
                PropertyData.PropertyCont = "レシートの印刷モード"
                LongConstant = PrinterInstance.RecLetterQuality
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "高品質モード"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "高速モード"
                End Select
            Case Is = "RecLineChars", "101"
                PropertyData.PropertyName = "RecLineChars"
                PropertyData.PropertyCont = "レシートの行文字幅"
                ' Example: a receipt width of 48 characters shows "48" with "文字数". The value is
                ' the current setting, and the lengths the printer supports are listed in case
                ' "102".
                PropertyData.PropertyValue = PrinterInstance.RecLineChars.ToString
                PropertyData.PropertyValueCont = "文字数"
            Case Is = "RecLineCharsList", "102"
                PropertyData.PropertyName = "RecLineCharsList"
                PropertyData.PropertyCont = "レシートのサポートする行文字幅の文字列"
                PropertyData.PropertyValue = OposProperty.ConvListProperty(PrinterInstance.RecLineCharsList)
                PropertyData.PropertyValueCont = ""
            Case Is = "RecLineHeight", "103"
                PropertyData.PropertyName = "RecLineHeight"
                PropertyData.PropertyCont = "レシートの行の高さ"
                PropertyData.PropertyValue = PrinterInstance.RecLineHeight.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "RecLineSpacing", "104"
                PropertyData.PropertyName = "RecLineSpacing"
                PropertyData.PropertyCont = "レシートの行の高さ(行間スペースの高さ含む)"
                PropertyData.PropertyValue = PrinterInstance.RecLineSpacing.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "RecLinesToPaperCut", "105"
                PropertyData.PropertyName = "RecLinesToPaperCut"
                PropertyData.PropertyCont = "レシート用紙が切られる前に進まなければならない行数"
                ' This is a count of lines, not a distance. Unlike the receipt height, spacing and
                ' width values, the number shown does not depend on MapMode.
                PropertyData.PropertyValue = PrinterInstance.RecLinesToPaperCut.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "RecLineWidth", "106"
                PropertyData.PropertyName = "RecLineWidth"
                PropertyData.PropertyCont = "レシートの1行の幅"
                PropertyData.PropertyValue = PrinterInstance.RecLineWidth.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "RecNearEnd", "107"
                PropertyData.PropertyName = "RecNearEnd"
                PropertyData.PropertyCont = "レシートのニアエンド状態"
                LongConstant = PrinterInstance.RecNearEnd
                ' Example: a receipt roll close to its end reads True (-1) and shows "ニアエンド".
                ' Otherwise the result is "False" with "正常".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "正常"
                End Select
            Case Is = "RecSidewaysMaxChars", "108"
                PropertyData.PropertyName = "RecSidewaysMaxChars"
                PropertyData.PropertyCont = "サイドウェイモードでのレシートの1行の最大文字数"
                ' The sideways limits are counts of characters and lines, shown as plain ToString
                ' text. For example 30 becomes "30", and the description is cleared to "".
                PropertyData.PropertyValue = PrinterInstance.RecSidewaysMaxChars.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "RecSidewaysMaxLines", "109"
                PropertyData.PropertyName = "RecSidewaysMaxLines"
                PropertyData.PropertyCont = "サイドウェイモードでのレシートの最大行数"
                PropertyData.PropertyValue = PrinterInstance.RecSidewaysMaxLines.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "RotateSpecial", "110"
                PropertyData.PropertyName = "RotateSpecial"
                PropertyData.PropertyCont = "バーコードの回転方向"
                LongConstant = PrinterInstance.RotateSpecial
                Select Case LongConstant
                    ' The rotated codes are 256 plus 1, 2 and 3 (257, 258, 259), while normal is
                    ' plain 1.
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_RP_NORMAL"
                        PropertyData.PropertyValueCont = "通常方向"
                    Case Is = 257
                        PropertyData.PropertyValue = "PTR_RP_RIGHT90"
                        PropertyData.PropertyValueCont = "右90度"
                    Case Is = 258
                        PropertyData.PropertyValue = "PTR_RP_LEFT90"
                        PropertyData.PropertyValueCont = "左90度"
                    Case Is = 259
                        PropertyData.PropertyValue = "PTR_RP_ROTATE180"
                        PropertyData.PropertyValueCont = "180度"
                End Select
            Case Is = "SlpBarCodeRotationList", "111"
                PropertyData.PropertyName = "SlpBarCodeRotationList"
                PropertyData.PropertyCont = "スリップのバーコードが回転できる方向を示す文字列"
                ' The slip counterpart of case "96": the rotation directions for slip bar codes,
                ' formatted by the same list helper, with the description cleared.
                PropertyData.PropertyValue = OposProperty.ConvListProperty(PrinterInstance.SlpBarCodeRotationList)
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpCartridgeState", "112"
                PropertyData.PropertyName = "SlpCartridgeState"
                PropertyData.PropertyCont = "スリップのカートリッジ状態"
                LongConstant = PrinterInstance.SlpCartridgeState
                ' The same cartridge-state table as the journal and receipt branches. For example
                ' 1 gives "PTR_CART_REMOVED", and a combined value such as 1 + 8 = 9 matches
                ' nothing.
                Select Case LongConstant
                    Case Is = 268435456
                        PropertyData.PropertyValue = "PTR_CART_UNKNOWN"
                        PropertyData.PropertyValueCont = "カートリッジ状態を決定できない。"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_CART_REMOVED"
                        PropertyData.PropertyValueCont = "カートリッジが取り外されている。"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_CART_EMPTY"
                        PropertyData.PropertyValueCont = "カートリッジが空。"
                    Case Is = 8
                        PropertyData.PropertyValue = "PTR_CART_CLEANING"
                        PropertyData.PropertyValueCont = "カートリッジがクリーニング中。"
                    Case Is = 4
                        PropertyData.PropertyValue = "PTR_CART_NEAREND"
                        PropertyData.PropertyValueCont = "カートリッジがニアエンド。"
                    Case Is = 0
                        PropertyData.PropertyValue = "PTR_CART_OK"
                        PropertyData.PropertyValueCont = "カートリッジは正常。"
                End Select
            Case Is = "SlpCurrentCartridge", "113"
                PropertyData.PropertyName = "SlpCurrentCartridge"
                PropertyData.PropertyCont = "選択されているスリップのカートリッジ"
                PropertyData.PropertyValue = PrinterInstance.SlpCurrentCartridge.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpEmpty", "114"
                PropertyData.PropertyName = "SlpEmpty"
                PropertyData.PropertyCont = "スリップの用紙状態"
                LongConstant = PrinterInstance.SlpEmpty
                ' The live slip paper state: True (-1) shows "用紙切れ" and False shows "用紙有り". It is
                ' read the same way whether or not a slip is inserted.
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "用紙切れ"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "用紙有り"
                End Select
            Case Is = "SlpLetterQuality", "115"
                PropertyData.PropertyName = "SlpLetterQuality"
                PropertyData.PropertyCont = "スリップの印刷モード"
                LongConstant = PrinterInstance.SlpLetterQuality
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "高品質モード"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "高速モード"
                End Select
            Case Is = "SlpLineChars", "116"
                PropertyData.PropertyName = "SlpLineChars"
                PropertyData.PropertyCont = "スリップの行文字幅"
                ' Example: a slip set to 60 characters per line shows "60" with the fixed
                ' description "文字数". The supported lengths come from case "117".
                PropertyData.PropertyValue = PrinterInstance.SlpLineChars.ToString
                PropertyData.PropertyValueCont = "文字数"
            Case Is = "SlpLineCharsList", "117"
                PropertyData.PropertyName = "SlpLineCharsList"
                PropertyData.PropertyCont = "スリップのサポートする行文字幅の文字列"
                PropertyData.PropertyValue = OposProperty.ConvListProperty(PrinterInstance.SlpLineCharsList)
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpLineHeight", "118"
                PropertyData.PropertyName = "SlpLineHeight"
                PropertyData.PropertyCont = "スリップの行の高さ"
                PropertyData.PropertyValue = PrinterInstance.SlpLineHeight.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpLinesNearEndToEnd", "119"
                PropertyData.PropertyName = "SlpLinesNearEndToEnd"
                PropertyData.PropertyCont = "ニアエンド時にスリップ用紙の終わりに着くまでに印刷できる行数"
                ' This is a line count: how many lines can still be printed after the near-end
                ' condition is detected. It is shown as plain ToString text with an empty
                ' description.
                PropertyData.PropertyValue = PrinterInstance.SlpLinesNearEndToEnd.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpLineSpacing", "120"
                PropertyData.PropertyName = "SlpLineSpacing"
                PropertyData.PropertyCont = "スリップの行の高さ(行間スペースの高さ含む)"
                PropertyData.PropertyValue = PrinterInstance.SlpLineSpacing.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpLineWidth", "121"
                PropertyData.PropertyName = "SlpLineWidth"
                PropertyData.PropertyCont = "スリップの1行の幅"
                PropertyData.PropertyValue = PrinterInstance.SlpLineWidth.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpMaxLines", "122"
                PropertyData.PropertyName = "SlpMaxLines"
                PropertyData.PropertyCont = "スリップの印刷できる最大行数"
                ' The maximum number of lines on a slip, shown as plain text. For example 20
                ' becomes "20", and PropertyValueCont is cleared to "".
                PropertyData.PropertyValue = PrinterInstance.SlpMaxLines.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpNearEnd", "123"
                PropertyData.PropertyName = "SlpNearEnd"
                PropertyData.PropertyCont = "スリップのニアエンド状態"
                LongConstant = PrinterInstance.SlpNearEnd
                ' Example: a slip near its end reads True (-1) and shows "ニアエンド". Otherwise the
                ' result is "False" with "正常".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ニアエンド"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "正常"
                End Select
            Case Is = "SlpSidewaysMaxChars", "124"
                PropertyData.PropertyName = "SlpSidewaysMaxChars"
                PropertyData.PropertyCont = "サイドウェイモードでのスリップの1行の最大文字数"
                PropertyData.PropertyValue = PrinterInstance.SlpSidewaysMaxChars.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpSidewaysMaxLines", "125"
                PropertyData.PropertyName = "SlpSidewaysMaxLines"
                PropertyData.PropertyCont = "サイドウェイモードでのスリップの最大行数"
                PropertyData.PropertyValue = PrinterInstance.SlpSidewaysMaxLines.ToString
                PropertyData.PropertyValueCont = ""
            Case Is = "SlpPrintSide", "126"
                PropertyData.PropertyName = "SlpPrintSide"
                PropertyData.PropertyCont = "現在のスリップの印字面を保持"
                LongConstant = PrinterInstance.SlpPrintSide
                Select Case LongConstant
                    ' 0 here means no slip station is selected, not the first side. Side 1 is the
                    ' default face and side 2 the reverse.
                    Case Is = 0
                        PropertyData.PropertyValue = "PTR_PS_UNKNOWN"
                        PropertyData.PropertyValueCont = "スリップ印刷ステーションが選択されていない"
                    Case Is = 1
                        PropertyData.PropertyValue = "PTR_PS_SIDE1"
                        PropertyData.PropertyValueCont = "デフォルト印刷面"
                    Case Is = 2
                        PropertyData.PropertyValue = "PTR_PS_SIDE2"
                        PropertyData.PropertyValueCont = "裏側の面"
                End Select
            Case Is = "AsyncMode", "127"
                PropertyData.PropertyName = "AsyncMode"
                PropertyData.PropertyCont = "同期/非同期切り替え"
                LongConstant = PrinterInstance.AsyncMode
                ' True (-1) is shown as asynchronous and False (0) as synchronous. The branch
                ' reports the current setting without changing it. The ID of the most recent
                ' asynchronous output is read separately in case "6".
                Select Case LongConstant
                    Case Is = -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "非同期"
                    Case Is = 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "同期"
                End Select
            Case Is = "OpenResult", "128"
        End Select

    End Sub

End Module
