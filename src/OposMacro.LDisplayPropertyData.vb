Imports System.Text
Imports Microsoft.PointOfService

Partial Module OposMacro


    '***********************************************************************************
    '*  Method Name     : GetLDisplayPropertyData
    '*  機能概略   	   : ラインディスプレイコントロールオブジェクトのプロパティに設定されて
    '*                    いる値を取得します。
    '*  返り値   	   : なし
    '*  機能詳細   	   : コントロールオブジェクトのプロパティに設定されている値を取得する
    '*                    ことで、現在の値を取得できます。
    '***********************************************************************************
    Public Sub GetLDisplayPropertyData(ByRef name As String, ByRef PropertyData As PropertyDataType)


        ' Fills PropertyData for one property of the line display chosen in cmbDeviceName(2). Only
        ' the fields a case assigns change; every other field keeps what the caller passed in.
        ' SelectedIndex is -1 when nothing is selected, and CShort passes that -1 on unchanged as
        ' the index into diclDisplaylist.
        Dim DeviceSelectIndex As Short = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        ' ctrlLD is not assigned until the diclDisplay lookup below. Every case that reads a
        ' device property depends on that lookup having returned an object for ctrl_name.
        Dim ctrlLD As LineDisplay
        ' The string stored at the selected position becomes the key for everything that follows.
        ' The same ctrl_name is used to build a missing entry and then to fetch it, so both steps
        ' always refer to the same device.
        Dim ctrl_name As String = fMainForm.frmOposLDisplay.diclDisplaylist(DeviceSelectIndex)
        ' Or evaluates both tests. The two calls below run only when diclDisplay is empty or has
        ' no entry for ctrl_name. The lookup that follows does not check for the key again, so
        ' these calls must leave an entry under ctrl_name.
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 _
            Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ctrl_name) = False Then
            ' LinedisplayDic receives ctrl_name, the same key the lookup uses next. The entry it
            ' leaves behind is therefore the one this method reads.
            fMainForm.LinedisplayDic(ctrl_name)
            ' errCodeDic runs in the same branch, so within this method it is called only when the
            ' display entry was missing. When the entry already exists, the ResultCode cases read
            ' whatever fMainForm.dicErrCode(2) holds at that moment.
            fMainForm.errCodeDic()
        End If

        ' Every case below reads from ctrlLD, except ResultCode and ResultCodeExtended, which read
        ' fMainForm.dicErrCode(2).
        ctrlLD = fMainForm.frmOposLDisplay.diclDisplay(ctrl_name)


        ' Each case accepts either the property name or its position as a decimal string, from "0"
        ' to "60". Select Case takes the first label that matches, so a label repeated further
        ' down is never reached. A name that matches no label leaves PropertyData exactly as it
        ' came in.
        Select Case name

            ' "BinaryConversion" and "0" both match this label, which has no statements. Select
            ' Case then stops, no later case is tried, and every field of PropertyData comes back
            ' exactly as the caller passed it.
            Case "BinaryConversion", "0"

            ' PropertyName and PropertyCont are assigned before the inner Select. An unmapped
            ' value therefore still leaves this property's name and description in PropertyData,
            ' and only the two value fields keep their old text.
            Case "CapPowerReporting", "1"

                'Property名設定
                PropertyData.PropertyName = "CapPowerReporting"
                ' PropertyCont always receives a fixed Japanese description of the property. What
                ' the device reports goes only into PropertyValue and PropertyValueCont.
                PropertyData.PropertyCont = "電源通知能力の識別"
                'Property値設定
                Select Case ctrlLD.CapPowerReporting
                    ' A PowerReporting value other than these three leaves PropertyValue and
                    ' PropertyValueCont unchanged.
                    Case PowerReporting.None
                        ' The symbolic name goes to PropertyValue and a short Japanese explanation
                        ' to PropertyValueCont. A device with no power reporting yields the pair
                        ' "OPOS_PR_NONE" and "機能無し". Every enum-style case below uses the same
                        ' split.
                        PropertyData.PropertyValue = "OPOS_PR_NONE"
                        PropertyData.PropertyValueCont = "機能無し"
                    Case PowerReporting.Standard
                        ' A device reporting PowerReporting.Standard lands here and yields
                        ' "OPOS_PR_STANDARD" with "２種通知". Advanced follows the same pattern with
                        ' its own pair.
                        PropertyData.PropertyValue = "OPOS_PR_STANDARD"
                        PropertyData.PropertyValueCont = "２種通知"
                    Case PowerReporting.Advanced
                        PropertyData.PropertyValue = "OPOS_PR_ADVANCED"
                        PropertyData.PropertyValueCont = "３種通知"
                End Select

            ' The text is copied as it stands, and PropertyValueCont is not assigned, so it keeps
            ' the caller's content. The same is true of every case below that copies a plain
            ' string or number.
            Case "CheckHealthText", "2"

                'Property名設定
                PropertyData.PropertyName = "CheckHealthText"
                ' CheckHealthText is read from the device object each time this case runs. It
                ' reflects the last health check the control recorded, not a new check.
                PropertyData.PropertyCont = "セルフチェック"
                'Property値設定
                PropertyData.PropertyValue = ctrlLD.CheckHealthText

            ' Claimed is read live from ctrlLD, so the shown state matches the control at the
            ' moment of the call.
            Case "Claimed", "3"

                'Property名設定
                PropertyData.PropertyName = "Claimed"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの排他アクセス権の状態"
                'Property値設定
                Select Case ctrlLD.Claimed
                    ' A Select Case on a Boolean with both True and False labels covers every
                    ' value. Both PropertyValue and PropertyValueCont are therefore always set
                    ' here, and the same holds for the other True/False cases below.
                    Case True
                        ' The Boolean is written as the literal text "True" or "False" rather than
                        ' through CStr. A claimed device gives "True" with "獲得", and a released
                        ' one gives "False" with "解放".
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "獲得"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "解放"
                End Select

            ' DeviceEnabled follows the same True/False pattern. An enabled device gives "True"
            ' and "イネーブル".
            Case "DeviceEnabled", "4"

                'Property名設定
                PropertyData.PropertyName = "DeviceEnabled"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの動作状態"
                'Property値設定
                Select Case ctrlLD.DeviceEnabled
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "イネーブル"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "ディセーブル"
                End Select

            ' FreezeEvents reports whether event delivery is held back. True gives "凍結" in
            ' PropertyValueCont, and False gives "凍結解除".
            Case "FreezeEvents", "5"

                'Property名設定
                PropertyData.PropertyName = "FreezeEvents"
                PropertyData.PropertyCont = "コントロールの凍結/凍結解除"
                'Property値設定
                Select Case ctrlLD.FreezeEvents
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "凍結"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "凍結解除"
                End Select

            ' PowerNotify holds what the application set, whereas CapPowerReporting above holds
            ' what the device can do. Both are read from the same ctrlLD.
            Case "PowerNotify", "6"

                'Property名設定
                PropertyData.PropertyName = "PowerNotify"
                PropertyData.PropertyCont = "アプリケーションから設定された電源通知機能"
                'Property値設定
                Select Case ctrlLD.PowerNotify
                    ' Only Disabled and Enabled are mapped; any other value leaves both value
                    ' fields unchanged.
                    Case PowerNotification.Disabled
                        PropertyData.PropertyValue = "OPOS_PN_DISABLED"
                        PropertyData.PropertyValueCont = "非通知"
                    Case PowerNotification.Enabled
                        PropertyData.PropertyValue = "OPOS_PN_ENABLED"
                        PropertyData.PropertyValueCont = "通知"
                End Select

            ' PowerState is matched against bare integers rather than enum members. Each number
            ' from 2000 to 2004 has its own pair of strings.
            Case "PowerState", "7"

                'Property名設定
                PropertyData.PropertyName = "PowerState"
                PropertyData.PropertyCont = "電源状態通知"
                'Property値設定
                Select Case ctrlLD.PowerState
                    ' PowerState is compared with the raw numbers 2000 to 2004. Any other value
                    ' sets neither PropertyValue nor PropertyValueCont, so the caller's contents
                    ' stay.
                    Case 2000
                        PropertyData.PropertyValue = "OPOS_PS_UNKNOWN"
                        PropertyData.PropertyValueCont = "不明"
                    Case 2001
                        ' A PowerState of 2001 skips the 2000 label and stops here, giving
                        ' "OPOS_PS_ONLINE" with "オンライン".
                        PropertyData.PropertyValue = "OPOS_PS_ONLINE"
                        PropertyData.PropertyValueCont = "オンライン"
                    Case 2002
                        PropertyData.PropertyValue = "OPOS_PS_OFF"
                        PropertyData.PropertyValueCont = "電源オフ"
                    Case 2003
                        PropertyData.PropertyValue = "OPOS_PS_OFFLINE"
                        PropertyData.PropertyValueCont = "オフライン"
                    Case 2004
                        ' The last mapped value, 2004, gives "OPOS_PS_OFF_OFFLINE". Anything above
                        ' it falls through with no label matched.
                        PropertyData.PropertyValue = "OPOS_PS_OFF_OFFLINE"
                        PropertyData.PropertyValueCont = "オフラインOR電源オフ"
                End Select

            ' ResultCode and ResultCodeExtended are the only cases whose value does not come from
            ' the LineDisplay object.
            Case "ResultCode", "8"

                'Property名設定
                PropertyData.PropertyName = "ResultCode"
                PropertyData.PropertyCont = "Property変更時の戻り値の取得"
                'Property値設定
                Select Case fMainForm.dicErrCode(2).ResultCode
                End Select
                ' The result code is converted with CStr and shown as a plain decimal number, so a
                ' code of 0 appears as "0". No symbolic name is looked up for it.
                PropertyData.PropertyValue = CStr(fMainForm.dicErrCode(2).ResultCode)
                ' PropertyValueCont is explicitly cleared to an empty string. Any text the caller
                ' passed in is discarded, unlike the plain-copy cases, which leave that field
                ' alone.
                PropertyData.PropertyValueCont = ""

            Case "ResultCodeExtended", "9"

                'Property名設定
                PropertyData.PropertyName = "ResultCodeExtended"
                PropertyData.PropertyCont = "クラス固有のエラー情報"
                'Property値設定
                Dim Ex As Integer
                ' The extended code comes from fMainForm.dicErrCode(2), not from ctrlLD, so it
                ' shows that entry's value rather than one read from the display here.
                Ex = fMainForm.dicErrCode(2).ResultCodeExtended
                ' Ex is an Integer, so each label is an exact whole-number match. Each value from
                ' 201 to 216 gives one fixed name; for example, 206 gives "OPOS_EPTR_TOOBIG" and
                ' 213 gives "OPOS_EPTR_REC_HEAD_CLEANING".
                Select Case Ex
                    Case 201
                        PropertyData.PropertyValue = "OPOS_EFPTR_COVER_OPEN"
                    Case 202
                        PropertyData.PropertyValue = "OPOS_EFPTR_JRN_EMPTY"
                    Case 203
                        PropertyData.PropertyValue = "OPOS_EFPTR_REC_EMPTY"
                    Case 204
                        PropertyData.PropertyValue = "OPOS_EFPTR_SLP_EMPTY"
                    Case 205
                        PropertyData.PropertyValue = "OPOS_EFPTR_SLP_FORM"
                    Case 206
                        PropertyData.PropertyValue = "OPOS_EPTR_TOOBIG"
                    Case 207
                        PropertyData.PropertyValue = "OPOS_EPTR_BADFORMAT"
                    Case 208
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_REMOVED"
                    Case 209
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_CARTRIDGE_EMPTY"
                    Case 210
                        PropertyData.PropertyValue = "OPOS_EPTR_JRN_HEAD_CLEANING"
                    Case 211
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_REMOVED"
                    Case 212
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_CARTRIDGE_EMPTY"
                    Case 213
                        PropertyData.PropertyValue = "OPOS_EPTR_REC_HEAD_CLEANING"
                    Case 214
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_REMOVED"
                    Case 215
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_CARTRIDGE_EMPTY"
                    Case 216
                        PropertyData.PropertyValue = "OPOS_EPTR_SLP_HEAD_CLEANING"
                    ' A code without a name falls back to its decimal text, so 300 gives "300".
                    ' This case therefore always sets PropertyValue, while PropertyValueCont is
                    ' never set here.
                    Case Else
                        PropertyData.PropertyValue = CStr(Ex)
                End Select

            ' State is compared with plain numbers. Like the other mapped cases, it sets both
            ' PropertyValue and PropertyValueCont when a label matches.
            Case "State", "10"

                'Property名設定
                PropertyData.PropertyName = "State"
                PropertyData.PropertyCont = "コントロールの状態"
                'Property値設定
                Select Case ctrlLD.State
                    ' Only 1 to 4 are mapped. A 0, or anything above 4, leaves both value fields
                    ' unchanged.
                    Case 1
                        PropertyData.PropertyValue = "OPOS_S_CLOSED"
                        PropertyData.PropertyValueCont = "クローズ"
                    Case 2
                        ' A State of 2 skips the first label and lands here, giving "OPOS_S_IDLE"
                        ' together with "正常".
                        PropertyData.PropertyValue = "OPOS_S_IDLE"
                        PropertyData.PropertyValueCont = "正常"
                    Case 3
                        PropertyData.PropertyValue = "OPOS_S_BUSY"
                        PropertyData.PropertyValueCont = "ビジー"
                    Case 4
                        PropertyData.PropertyValue = "OPOS_S_ERROR"
                        PropertyData.PropertyValueCont = "エラー"
                End Select

            ' "ControlObjectDescription", "11", "ControlObjectVersion" and "12" match labels that
            ' have no statements. Such a request returns with PropertyData untouched.
            Case "ControlObjectDescription", "11"

            Case "ControlObjectVersion", "12"

            ' The service object's description text is copied straight from ctrlLD. PropertyName
            ' and PropertyCont are set as in the other cases.
            Case "ServiceObjectDescription", "13"

                'Property名設定
                PropertyData.PropertyName = "ServiceObjectDescription"
                PropertyData.PropertyCont = "サービスオブジェクト製造会社情報"
                'Property値設定
                PropertyData.PropertyValue = ctrlLD.ServiceObjectDescription

            ' Version.ToString prints only the components that are defined. A version built from
            ' 1, 14 and 1 therefore shows as "1.14.1".
            Case "ServiceObjectVersion", "14"

                'Property名設定
                PropertyData.PropertyName = "ServiceObjectVersion"
                PropertyData.PropertyCont = "サービスオブジェクトバージョン情報"
                'Property値設定
                PropertyData.PropertyValue = ctrlLD.ServiceObjectVersion.ToString()

            ' DeviceDescription and DeviceName below are both copied verbatim from ctrlLD. They
            ' differ only in the property read and in the Japanese description set in
            ' PropertyCont.
            Case "DeviceDescription", "15"

                'Property名設定
                PropertyData.PropertyName = "DeviceDescription"
                PropertyData.PropertyCont = "デバイスを識別する文字列"
                'Property値設定
                PropertyData.PropertyValue = ctrlLD.DeviceDescription

            Case "DeviceName", "16"

                'Property名設定
                PropertyData.PropertyName = "DeviceName"
                PropertyData.PropertyCont = "デバイスを識別する文字列(短縮)"
                'Property値設定
                PropertyData.PropertyValue = ctrlLD.DeviceName

            ' "OpenResult" and "17" match an empty label, so the request returns without touching
            ' PropertyData.
            Case "OpenResult", "17"
            ' CStr(18) is the string "18", so this label behaves exactly like the quoted numbers
            ' above it. The same applies to every CStr label that follows.
            Case "CapBlink", CStr(18)
                'Property名設定
                PropertyData.PropertyName = "CapBlink"
                ' CapBlink is an integer capability. Values 0 to 2 each map to a DISP_CB name and
                ' a description of how blinking works.
                PropertyData.PropertyCont = "文字ブリンクの種別"
                'Property値設定
                Select Case ctrlLD.CapBlink
                    ' Only 0 to 2 are mapped; any other value leaves both value fields unchanged.
                    Case 0
                        PropertyData.PropertyValue = "DISP_CB_NOBLINK"
                        PropertyData.PropertyValueCont = "ブリンキングはサポートされない"
                    Case 1
                        ' A CapBlink of 1 gives "DISP_CB_BLINKALL". Its PropertyValueCont says
                        ' that all characters blink together or not at all.
                        PropertyData.PropertyValue = "DISP_CB_BLINKALL"
                        PropertyData.PropertyValueCont = "全ての文字が同時にブリンクするか、またはブリンクしない"
                    Case 2
                        PropertyData.PropertyValue = "DISP_CB_BLINKEACH"
                        PropertyData.PropertyValueCont = "任意の文字単位にブリンク可能"
                End Select

            ' CapBitmap, like the other Boolean capabilities that follow, always fills both value
            ' fields because both True and False are listed.
            Case "CapBitmap", CStr(19)
                'Property名設定
                PropertyData.PropertyName = "CapBitmap"
                PropertyData.PropertyCont = "ビットマップ表示の可否"
                'Property値設定
                Select Case ctrlLD.CapBitmap
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "ビットマップ表示可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "ビットマップ表示不可"
                End Select

            Case "CapBlinkRate", CStr(20)
                'Property名設定
                PropertyData.PropertyName = "CapBlinkRate"
                PropertyData.PropertyCont = "ブリンク周期の読み取りと制御のサポート"
                'Property値設定
                Select Case ctrlLD.CapBlinkRate
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select


            ' CapBrightness is only a Boolean capability. The actual brightness level is reported
            ' separately by the DeviceBrightness case.
            Case "CapBrightness", CStr(21)
                'Property名設定
                PropertyData.PropertyName = "CapBrightness"
                PropertyData.PropertyCont = "輝度の制御の可否"
                'Property値設定
                Select Case ctrlLD.CapBrightness
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "輝度の制御可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "輝度の制御不可"
                End Select

            Case "CapCharacterSet", CStr(22)
                'Property名設定
                PropertyData.PropertyName = "CapCharacterSet"
                PropertyData.PropertyCont = "デフォルトで表示可能な文字の種別"
                'Property値設定

                Select Case ctrlLD.CapCharacterSet
                    ' 998 sits between 1 and 10 here, but the labels are all distinct, so their
                    ' order does not change which one matches. Any other value leaves
                    ' PropertyValue unchanged, and PropertyValueCont is not set in this case.
                    Case 0
                        PropertyData.PropertyValue = "DISP_CCS_NUMERIC"
                    Case 1
                        PropertyData.PropertyValue = "DISP_CCS_ALPHA"
                    Case 998
                        PropertyData.PropertyValue = "DISP_CCS_ASCII"
                    ' A CapCharacterSet of 10 passes 0, 1 and 998 without matching and stops here,
                    ' giving "DISP_CCS_KANA"; 11 gives "DISP_CCS_KANJI".
                    Case 10
                        PropertyData.PropertyValue = "DISP_CCS_KANA"
                    Case 11
                        PropertyData.PropertyValue = "DISP_CCS_KANJI"
                End Select

            ' CapCursorType is the only capability here with a Case Else. It therefore always sets
            ' PropertyValue, either to a name or to a number.
            Case "CapCursorType", CStr(23)
                'Property名設定
                PropertyData.PropertyName = "CapCursorType"
                PropertyData.PropertyCont = "CursorTypeプロパティで選択可能なカーソルの種類"
                'Property値設定
                Select Case ctrlLD.CapCursorType
                    ' The value is a bit mask: a single type shows its name, and a combination
                    ' such as 10 (2 + 8) shows the number. PropertyValueCont is not set in this
                    ' case.
                    Case 0
                        PropertyData.PropertyValue = "DISP_CCT_NONE"
                    Case 1
                        PropertyData.PropertyValue = "DISP_CCT_PROPERTYVALUE"
                    Case 2
                        PropertyData.PropertyValue = "DISP_CCT_BLOCK"
                    Case 4
                        PropertyData.PropertyValue = "DISP_CCT_HALFBLOCK"
                    Case 8
                        PropertyData.PropertyValue = "DISP_CCT_UNDERLINE"
                    Case 16
                        PropertyData.PropertyValue = "DISP_CCT_REVERSE"
                    Case 32
                        PropertyData.PropertyValue = "DISP_CCT_OTHER"
                    Case Else
                        ' CInt turns the capability into an Integer before CStr. The text is then
                        ' just the decimal digits, for example "6" for a mask of 2 plus 4.
                        PropertyData.PropertyValue = CStr(CInt(ctrlLD.CapCursorType))
                End Select


            ' CapCustomGlyph states whether glyphs can be defined. The glyphs themselves appear
            ' under CustomGlyphList, and their size under GlyphHeight and GlyphWidth.
            Case "CapCustomGlyph", CStr(24)
                'Property名設定
                PropertyData.PropertyName = "CapCustomGlyph"
                PropertyData.PropertyCont = "Glyph定義能力"
                'Property値設定
                Select Case ctrlLD.CapCustomGlyph
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "CustomGlyphの定義可"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "CustomGlyphの定義不可"
                End Select

            Case "CapDescriptors", CStr(25)
                'Property名設定
                PropertyData.PropertyName = "CapDescriptors"
                PropertyData.PropertyCont = "ディスクリプタのサポート"
                'Property値設定
                Select Case ctrlLD.CapDescriptors
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select

            Case "CapHMarquee", CStr(26)
                'Property名設定
                PropertyData.PropertyName = "CapHMarquee"
                PropertyData.PropertyCont = "水平方向のマーキースクロールのサポート"
                'Property値設定
                Select Case ctrlLD.CapHMarquee
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select

            Case "CapICharWait", CStr(27)
                'Property名設定
                PropertyData.PropertyName = "CapICharWait"
                PropertyData.PropertyCont = "文字の表示時間延長のサポート"
                'Property値設定
                Select Case ctrlLD.CapICharWait
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select


            Case "CapMapCharacterSet", CStr(28)
                'Property名設定
                PropertyData.PropertyName = "CapMapCharacterSet"
                PropertyData.PropertyCont = "CharacterSetListに定義された文字セットにマップできるか"
                'Property値設定
                Select Case ctrlLD.CapMapCharacterSet
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "可能"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "不可能"
                End Select

            ' CapReadBack maps only 0 and 1. For any other value, PropertyValueCont keeps the
            ' caller's text as well as PropertyValue.
            Case "CapReadBack", CStr(29)

                'Property名設定
                PropertyData.PropertyName = "CapReadBack"
                PropertyData.PropertyCont = "表示された文字の読み取り能力の種別"
                'Property値設定

                Select Case ctrlLD.CapReadBack
                    ' Only 0 and 1 are mapped; any other value leaves PropertyValue unchanged.
                    Case 0
                        PropertyData.PropertyValue = "DISP_CRB_NONE"
                        PropertyData.PropertyValueCont = "サポートしません"
                    Case 1
                        ' A CapReadBack of 1 gives "DISP_CRB_SINGLE", whose description says one
                        ' character can be read at a time.
                        PropertyData.PropertyValue = "DISP_CRB_SINGLE"
                        PropertyData.PropertyValueCont = "１度に１文字の読み取りをサポートします"
                End Select

            Case "CapReverse", CStr(30)
                'Property名設定
                PropertyData.PropertyName = "CapReverse"
                PropertyData.PropertyCont = "反転表示の種別"
                'Property値設定
                Select Case ctrlLD.CapReverse
                    ' Only 0 to 2 are mapped; any other value leaves PropertyValue unchanged.
                    Case 0
                        PropertyData.PropertyValue = "DISP_CR_NONE"
                        PropertyData.PropertyValueCont = "サポートしません"
                    Case 1
                        ' A CapReverse of 1 gives "DISP_CR_REVERSEALL", and 2 gives
                        ' "DISP_CR_REVERSEEACH". Both value fields are set for each mapped number.
                        PropertyData.PropertyValue = "DISP_CR_REVERSEALL"
                        PropertyData.PropertyValueCont = "ディスプレイ上の全ての文字が同時に反転するか、または反転しません"
                    Case 2
                        PropertyData.PropertyValue = "DISP_CR_REVERSEEACH"
                        PropertyData.PropertyValueCont = "任意の文字単位に反転が可能"
                End Select

            ' CapScreenMode states whether screen modes are supported. The current mode and the
            ' list of modes appear under ScreenMode and ScreenModeList.
            Case "CapScreenMode", CStr(31)
                'Property名設定
                PropertyData.PropertyName = "CapScreenMode"
                PropertyData.PropertyCont = "スクリーンモードのサポート"
                'Property値設定
                Select Case ctrlLD.CapScreenMode
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select

            Case "CapVMarquee", CStr(32)
                'Property名設定
                PropertyData.PropertyName = "CapVMarquee"
                PropertyData.PropertyCont = "垂直方向のマーキースクロールのサポート"
                'Property値設定
                Select Case ctrlLD.CapVMarquee
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "サポートします"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "サポートしません"
                End Select

            ' BlinkRate is written as a bare number, so a rate of 500 appears as "500". The
            ' millisecond unit appears only in the PropertyCont description.
            Case "BlinkRate", CStr(33)
                'Property名設定
                PropertyData.PropertyName = "BlinkRate"
                PropertyData.PropertyCont = "ブリンク周期をミリ秒で示します"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.BlinkRate)

            ' The device-size cases from here to DeviceBrightness each pass one number through
            ' CStr. They never touch PropertyValueCont.
            Case "DeviceWindows", CStr(34)
                'Property名設定
                PropertyData.PropertyName = "DeviceWindows"
                PropertyData.PropertyCont = "サポートするWindowの最大数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.DeviceWindows)

            ' DeviceRows and DeviceColumns describe the whole device. Rows and Columns further
            ' down describe only the current window.
            Case "DeviceRows", CStr(35)
                'Property名設定
                PropertyData.PropertyName = "DeviceRows"
                PropertyData.PropertyCont = "デバイスの行数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.DeviceRows)

            Case "DeviceColumns", CStr(36)
                'Property名設定
                PropertyData.PropertyName = "DeviceColumns"
                PropertyData.PropertyCont = "デバイスの桁数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.DeviceColumns)

            Case "DeviceDescriptors", CStr(37)
                'Property名設定
                PropertyData.PropertyName = "DeviceDescriptors"
                PropertyData.PropertyCont = "デバイスのディスクリプターの個数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.DeviceDescriptors)

            ' A brightness of 50 becomes "50". The percent sign is not added, and the unit appears
            ' only in the description.
            Case "DeviceBrightness", CStr(38)
                'Property名設定
                PropertyData.PropertyName = "DeviceBrightness"
                PropertyData.PropertyCont = "デバイスの輝度（パーセント表記）"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.DeviceBrightness)

            Case "CharacterSet", CStr(39)
                'Property名設定
                PropertyData.PropertyName = "CharacterSet"
                PropertyData.PropertyCont = "表示している文字のキャラクタセット"
                'Property値設定
                Dim cd As Integer = ctrlLD.CharacterSet
                ' The ranges leave gaps: 0 to 100, 200 to 399, 991 to 996 and negative values
                ' match no case. For those values PropertyValue and PropertyValueCont keep their
                ' incoming contents.
                Select Case cd
                    ' Case ranges include both ends, so 101 and 199 match here but 100 and 200 do
                    ' not.
                    Case 101 To 199
                        ' Unlike the CStr used elsewhere, Str reserves a leading space for the
                        ' sign of a non-negative number. So 932 becomes " 932", not "932".
                        PropertyData.PropertyValue = Str(cd)
                        PropertyData.PropertyValueCont = "Code Page、または、ASCII、WindowsANSI"
                    ' A value such as 437 falls inside 400 To 990 and gets " 437" with the text
                    ' describing a code page or standard value.
                    Case 400 To 990
                        PropertyData.PropertyValue = Str(cd)
                        PropertyData.PropertyValueCont = "Code Page、または、標準の値"
                    ' 997, 998 and 999 are matched singly. Each shares the same Str formatting but
                    ' has its own description.
                    Case 997
                        PropertyData.PropertyValue = Str(cd)
                        PropertyData.PropertyValueCont = "Unicode(997)"
                    Case 998
                        PropertyData.PropertyValue = Str(cd)
                        PropertyData.PropertyValueCont = "ASCII(0x20～0x7Fの間のASCII)"
                    Case 999
                        PropertyData.PropertyValue = Str(cd)
                        PropertyData.PropertyValueCont = "WindowsANSI"
                    ' Is >= 1000 has no upper bound. Any value from 1000 upward, such as 1252,
                    ' ends here with the "Windows Code Page" description.
                    Case Is >= 1000
                        PropertyData.PropertyValue = Str(cd)
                        PropertyData.PropertyValueCont = "Windows Code Page"
                End Select


            ' The list is formatted by OposProperty.ConvListProperty, and whatever string it
            ' returns is stored unchanged as PropertyValue.
            Case "CharacterSetList", CStr(40)
                'Property名設定
                PropertyData.PropertyName = "CharacterSetList"
                PropertyData.PropertyCont = "カンマ区切りの文字設定番号"
                'Property値設定
                PropertyData.PropertyValue = OposProperty.ConvListProperty(ctrlLD.CharacterSetList)

            ' MapCharacterSet is the setting that the CapMapCharacterSet case above reports as
            ' possible or not. Both are Booleans read from ctrlLD.
            Case "MapCharacterSet", CStr(41)
                'Property名設定
                PropertyData.PropertyName = "MapCharacterSet"
                PropertyData.PropertyCont = "文字セットにマッピング"
                'Property値設定
                Select Case ctrlLD.MapCharacterSet
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "アプケーションから渡された文字をCharacterSetプロパティで選択された文字セットにマップします"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "マッピングをサポートしません"
                End Select

            ' CurrentWindow is the window number. Rows, Columns, CursorRow, CursorColumn and the
            ' Marquee cases that follow all describe the window it selects.
            Case "CurrentWindow", CStr(42)
                'Property名設定
                PropertyData.PropertyName = "CurrentWindow"
                PropertyData.PropertyCont = "カレントウィンドの番号設定"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.CurrentWindow)

            Case "Rows", CStr(43)
                'Property名設定
                PropertyData.PropertyName = "Rows"
                PropertyData.PropertyCont = "カレントウィンドの行数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.Rows)

            Case "Columns", CStr(44)
                'Property名設定
                PropertyData.PropertyName = "Columns"
                PropertyData.PropertyCont = "カレントウィンドの桁数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.Columns)

            ' CursorRow and CursorColumn give the position where the next character will go in the
            ' current window, each as a decimal string.
            Case "CursorRow", CStr(45)
                'Property名設定
                PropertyData.PropertyName = "CursorRow"
                PropertyData.PropertyCont = "カレントウィンドの次の表示文字が出力される行数の設定"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.CursorRow)

            Case "CursorColumn", CStr(46)
                'Property名設定
                PropertyData.PropertyName = "CursorColumn"
                PropertyData.PropertyCont = "カレントウィンドの次の表示文字が出力される桁数の設定"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.CursorColumn)

            Case "CursorType", CStr(47)
                'Property名設定
                PropertyData.PropertyName = "CursorType"
                PropertyData.PropertyCont = "カレントウィンドのカーソルタイプ"
                'Property値設定

                Select Case ctrlLD.CursorType
                    ' Only the six listed values match. Any other value, 1 included, leaves
                    ' PropertyValue unchanged.
                    Case 0
                        PropertyData.PropertyValue = "DISP_CT_NONE"
                        PropertyData.PropertyValueCont = "カーソルを表示しません"
                    ' Unlike CapCursorType, CursorType has no Case Else. A value of 2 gives
                    ' "DISP_CT_BLOCK" with its description, and an unmatched value shows nothing
                    ' new.
                    Case 2
                        PropertyData.PropertyValue = "DISP_CT_BLOCK"
                        PropertyData.PropertyValueCont = "ブロック型のカーソルを表示します"
                    Case 4
                        PropertyData.PropertyValue = "DISP_CT_HALFBLOCK"
                        PropertyData.PropertyValueCont = "ハーフブロック型のカーソルを表示します"
                    Case 8
                        PropertyData.PropertyValue = "DISP_CT_UNDERLINE"
                        PropertyData.PropertyValueCont = "アンダーライン型のカーソルを表示します"
                    Case 16
                        PropertyData.PropertyValue = "DISP_CT_REVERSE"
                        PropertyData.PropertyValueCont = "文字反転型のカーソルを表示します"
                    Case 32
                        PropertyData.PropertyValue = "DISP_CT_OTHER"
                        PropertyData.PropertyValueCont = "その他の型のカーソルを表示します"
                End Select

            ' CursorUpdate states whether the cursor properties move after output. True means they
            ' point past the last character written.
            Case "CursorUpdate", CStr(48)
                'Property名設定
                PropertyData.PropertyName = "CursorUpdate"
                PropertyData.PropertyCont = "カーソル位置の更新"
                'Property値設定
                Select Case ctrlLD.CursorUpdate
                    Case True
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "最後の文字の次を指すよう更新"
                    Case False
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "カーソルプロパティは更新されない"
                End Select


            Case "MarqueeType", CStr(49)
                'Property名設定
                PropertyData.PropertyName = "MarqueeType"
                PropertyData.PropertyCont = "カレントウィンドのマーキースクロールタイプ"
                'Property値設定

                Select Case ctrlLD.MarqueeType
                    ' 5 is listed before 1, and because the labels are distinct the order does not
                    ' matter. Any value outside 0 to 5 leaves PropertyValue unchanged.
                    Case 0
                        PropertyData.PropertyValue = "DISP_MT_NONE"
                        PropertyData.PropertyValueCont = "スクロールしません"
                    Case 5
                        PropertyData.PropertyValue = "DISP_MT_INIT"
                        PropertyData.PropertyValueCont = "マーキー初期化モード"
                    ' A MarqueeType of 1 passes the 0 and 5 labels and stops here, giving
                    ' "DISP_MT_UP" with "上方向にスクロールします".
                    Case 1
                        PropertyData.PropertyValue = "DISP_MT_UP"
                        PropertyData.PropertyValueCont = "上方向にスクロールします"
                    Case 2
                        PropertyData.PropertyValue = "DISP_MT_DOWN"
                        PropertyData.PropertyValueCont = "下方向にスクロールします"
                    Case 3
                        PropertyData.PropertyValue = "DISP_MT_LEFT"
                        PropertyData.PropertyValueCont = "左方向にスクロールします"
                    Case 4
                        PropertyData.PropertyValue = "DISP_MT_RIGHT"
                        PropertyData.PropertyValueCont = "右方向にスクロールします"
                End Select

            ' MarqueeFormat maps 0 to "DISP_MF_WALK" and 1 to "DISP_MF_PLACE". Each also sets a
            ' sentence describing how the stroke starts.
            Case "MarqueeFormat", CStr(50)
                'Property名設定
                PropertyData.PropertyName = "MarqueeFormat"
                PropertyData.PropertyCont = "カレントウィンドのマーキースクロールの型設定"
                'Property値設定

                Select Case ctrlLD.MarqueeFormat
                    ' Only 0 and 1 are mapped; any other value leaves PropertyValue unchanged.
                    Case 0
                        PropertyData.PropertyValue = "DISP_MF_WALK"
                        PropertyData.PropertyValueCont = "反対側からデータを置き進めることによりマーキーストロークが開始されます"
                    Case 1
                        PropertyData.PropertyValue = "DISP_MF_PLACE"
                        PropertyData.PropertyValueCont = "文字を置くようにマーキーストロークを開始します"
                End Select

            ' The three wait values below are copied with CStr as plain numbers. The millisecond
            ' unit is stated only in each PropertyCont.
            Case "MarqueeUnitWait", CStr(51)
                'Property名設定
                PropertyData.PropertyName = "MarqueeUnitWait"
                PropertyData.PropertyCont = "マーキーストロークする際の表示遅延時間の設定(ミリ単位)"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.MarqueeUnitWait)

            Case "MarqueeRepeatWait", CStr(52)
                'Property名設定
                PropertyData.PropertyName = "MarqueeRepeatWait"
                PropertyData.PropertyCont = "マーキーストロークを繰り返す際の待ち時間の設定(ミリ単位)"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.MarqueeRepeatWait)

            Case "InterCharacterWait", CStr(53)
                'Property名設定
                PropertyData.PropertyName = "InterCharacterWait"
                PropertyData.PropertyCont = "各文字を表示する際の遅延時間の設定(ミリ単位)"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.InterCharacterWait)

            ' ScreenMode 0 means the default mode. Modes 1 and 2 are positions in ScreenModeList,
            ' so the value shown is the mode number itself.
            Case "ScreenMode", CStr(54)
                'Property名設定
                PropertyData.PropertyName = "ScreenMode"
                PropertyData.PropertyCont = "デバイスのスクリーンモード"
                'Property値設定

                Select Case ctrlLD.ScreenMode
                    ' PropertyValue is the mode number itself as text. Only modes 0 to 2 are
                    ' mapped, so a higher mode leaves it unchanged.
                    Case 0
                        PropertyData.PropertyValue = "0"
                        PropertyData.PropertyValueCont = "デフォルトスクリーンモード"
                    Case 1
                        PropertyData.PropertyValue = "1"
                        PropertyData.PropertyValueCont = "ScreenModeListの最初のモード"
                    Case 2
                        PropertyData.PropertyValue = "2"
                        PropertyData.PropertyValueCont = "ScreenModeListの２番目のモード"
                End Select

            ' OposProperty.ConvGlyphList turns the glyph list into the text shown, and this case
            ' stores its return value as PropertyValue.
            Case "CustomGlyphList", CStr(55)
                'Property名設定
                PropertyData.PropertyName = "CustomGlyphList"
                PropertyData.PropertyCont = "Glyph定義リスト"
                'Property値設定
                PropertyData.PropertyValue = OposProperty.ConvGlyphList(ctrlLD.CustomGlyphList)

            ' GlyphHeight and GlyphWidth are counted in pixels per character. MaximumX and
            ' MaximumY give the device's pixel extent, and all four are written with CStr.
            Case "GlyphHeight", CStr(56)
                'Property名設定
                PropertyData.PropertyName = "GlyphHeight"
                PropertyData.PropertyCont = "１文字のピクセル数を元にしたGlyphの高さ"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.GlyphHeight)

            Case "GlyphWidth", CStr(57)
                'Property名設定
                PropertyData.PropertyName = "GlyphWidth"
                PropertyData.PropertyCont = "１文字のピクセル数を元にしたGlyphの幅"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.GlyphWidth)

            Case "MaximumX", CStr(58)
                'Property名設定
                PropertyData.PropertyName = "MaximumX"
                PropertyData.PropertyCont = "水平方向のピクセル数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.MaximumX)

            Case "MaximumY", CStr(59)
                'Property名設定
                PropertyData.PropertyName = "MaximumY"
                PropertyData.PropertyCont = "垂直方向のピクセル数"
                'Property値設定
                PropertyData.PropertyValue = CStr(ctrlLD.MaximumY)

            ' ScreenModeList is the last mapped entry, at position 60. Its text comes from
            ' OposProperty.ConvScreenModeList, and any name or number beyond it matches no label.
            Case "ScreenModeList", CStr(60)
                'Property名設定
                PropertyData.PropertyName = "ScreenModeList"
                PropertyData.PropertyCont = "スクリーンモード一覧"
                'Property値設定
                PropertyData.PropertyValue = OposProperty.ConvScreenModeList(ctrlLD.ScreenModeList)

        End Select


    End Sub


End Module
