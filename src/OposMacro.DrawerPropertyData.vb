' Fills a caller-supplied PropertyDataType with the name, Japanese description and decoded value
' of one cash drawer property, for display. The property is chosen by its name or by a numeric
' string from "0" to "20". The target device name comes from the selection in the drawer form's
' device combo box. If no drawer object exists yet for that name, one is created through the main
' form first. Only the ResultCode and ResultCodeExtended entries read the main form's error-code
' record instead of the drawer object.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.PointOfService
Partial Module OposMacro
	
	'=========================================================
	'Sub          :GetDrawerPropertyData
	'機能         :指定されたデータを取得する
	'パラメータ   :name-データ名(0?)
	'戻り値       : なし
	'機能説明     :指定されたデータを取得してセットする
	'備考         :なし
	'=========================================================
	Public Sub GetDrawerPropertyData(ByRef name As String, ByRef PropertyData As PropertyDataType)
		
        ' Bound to the entry in dicDrawer for the selected device, so every property read below
        ' comes from the drawer instance the form already holds for that name.
        Dim objDRAWER As Microsoft.PointOfService.CashDrawer
        Dim strDeviceName As String
		' Holds the combo box selection index, narrowed with CShort, and is used only as the key
		' into dicDrawerlist.
		Dim intTmp As Short
		' Scratch integer for numeric or Boolean property values before they are mapped to OPOS
		' constant names; it starts at 0 and is overwritten in each branch that reads a value.
		Dim Value As Integer = 0
		
		
		'オブジェクト取得がまだの場合(Claim成功の際に取得と追加を行う)
        intTmp = CShort(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex)
		' The selected index of cmbDeviceName(1) is the key for looking up the logical device
		' name, so the list and dicDrawerlist must be filled in the same order.
		strDeviceName = fMainForm.frmOposDrawer.dicDrawerlist(intTmp)
		'オブジェクトがない場合,または,指定したオブジェクトがない場合は,
		'オブジェクトを生成する
        If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0) Or _
            Not (fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDeviceName)) Then
            'オブジェクト生成
            fMainForm.cashDrawerDic(strDeviceName)
            'コレクション生成
            fMainForm.errCodeDic()
        End If

        ' The lookup assumes the block above has put an entry for strDeviceName into dicDrawer.
        ' Several Case branches (BinaryConversion, ControlObjectDescription, ControlObjectVersion,
        ' OpenResult) write nothing, so the caller's PropertyData stays exactly as passed in.
        objDRAWER = fMainForm.frmOposDrawer.dicDrawer(strDeviceName)

        '引数がない場合ｶｰｿﾙがあるところの
        '引数がある場合　その引数をもとにプロパティを取得する
        Select Case name
            'BinaryConversion
            Case "BinaryConversion", "0"

                '------------------------------------------------------------------------
                'CapPowerReporting
            Case "CapPowerReporting", "1"
                ' Each branch sets PropertyName and PropertyCont first, then fills PropertyValue
                ' and PropertyValueCont from the live value. Because PropertyData is ByRef, the
                ' caller sees these writes directly.
                PropertyData.PropertyName = "CapPowerReporting"
                PropertyData.PropertyCont = "電源通知能力の識別"
                ' Values 0, 1 and 2 map to the NONE, STANDARD and ADVANCED names; any other value
                ' leaves both value fields untouched.
                Value = objDRAWER.CapPowerReporting
                Select Case Value
                    Case 0
                        PropertyData.PropertyValue = "OPOS_PR_NONE"
                        PropertyData.PropertyValueCont = "機能無し"
                    Case 1
                        PropertyData.PropertyValue = "OPOS_PR_STANDARD"
                        PropertyData.PropertyValueCont = "２種通知"
                    Case 2
                        PropertyData.PropertyValue = "OPOS_PR_ADVANCED"
                        PropertyData.PropertyValueCont = "３種通知"
                End Select
                '------------------------------------------------------------------------
                'CheckHealthText
            Case "CheckHealthText", "2"
                PropertyData.PropertyName = "CheckHealthText"
                PropertyData.PropertyCont = "セルフチェック"
                ' Passed through as the raw string with no decoding, and PropertyValueCont is not
                ' set, so it keeps whatever the caller had in it.
                PropertyData.PropertyValue = objDRAWER.CheckHealthText

                '------------------------------------------------------------------------
                'Claimed
            Case "Claimed", "3"
                PropertyData.PropertyName = "Claimed"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの排他アクセス権の状態"
                ' CInt of a Boolean gives -1 for True and 0 for False, which is why the cases test
                ' -1 and 0. For example, a claimed device gives -1 and shows "True" with 獲得.
                Value = CInt(objDRAWER.Claimed)
                Select Case Value
                    Case -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = ("獲得")
                    Case 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "解放"
                End Select
                '------------------------------------------------------------------------
                'DeviceEnabled
            Case "DeviceEnabled", "4"
                PropertyData.PropertyName = "DeviceEnabled"
                PropertyData.PropertyCont = "ﾃﾞﾊﾞｲｽの動作状態"
                ' Same Boolean-to-integer mapping as Claimed: True becomes -1, shown as "True"
                ' with イネーブル.
                Value = CInt(objDRAWER.DeviceEnabled)
                Select Case Value
                    Case -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "イネーブル"
                    Case 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "ディセーブル"
                End Select
                '------------------------------------------------------------------------
                'FreezeEvents
            Case "FreezeEvents", "5"
                PropertyData.PropertyName = "FreezeEvents"
                PropertyData.PropertyCont = "コントロールの凍結/凍結解除"
                ' True becomes -1, which maps to 凍結; False becomes 0, which maps to 凍結解除.
                Value = CInt(objDRAWER.FreezeEvents)
                Select Case Value
                    Case -1
                        PropertyData.PropertyValue = "True"
                        PropertyData.PropertyValueCont = "凍結"
                    Case 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "凍結解除"
                End Select
                '------------------------------------------------------------------------
                'PowerNotify
            Case "PowerNotify", "6"
                PropertyData.PropertyName = "PowerNotify"
                PropertyData.PropertyCont = "アプリケーションから設定された電源通知機能"
                ' Only 0 and 1 are mapped; any other value leaves the value fields unchanged.
                Value = objDRAWER.PowerNotify
                Select Case Value

                    Case 0
                        PropertyData.PropertyValue = "OPOS_PN_DISABLED"
                        PropertyData.PropertyValueCont = "非通知"
                    Case 1
                        PropertyData.PropertyValue = "OPOS_PN_ENABLED"
                        PropertyData.PropertyValueCont = "通知"
                End Select
                '------------------------------------------------------------------------
                'PowerState
            Case "PowerState", "7"
                PropertyData.PropertyName = "PowerState"
                PropertyData.PropertyCont = "電源状態通知"
                ' Five codes, 2000 through 2004, are named. For example, 2001 shows OPOS_PS_ONLINE
                ' with オンライン. A value outside that range sets no value fields.
                Value = objDRAWER.PowerState
                Select Case Value
                    Case 2000
                        PropertyData.PropertyValue = "OPOS_PS_UNKNOWN"
                        PropertyData.PropertyValueCont = "不明"
                    Case 2001
                        PropertyData.PropertyValue = "OPOS_PS_ONLINE"
                        PropertyData.PropertyValueCont = "オンライン"
                    Case 2002
                        PropertyData.PropertyValue = "OPOS_PS_OFF"
                        PropertyData.PropertyValueCont = "電源オフ"
                    Case 2003
                        PropertyData.PropertyValue = "OPOS_PS_OFFLINE"
                        PropertyData.PropertyValueCont = "オフライン"
                    Case 2004
                        PropertyData.PropertyValue = "OPOS_PS_OFF_OFFLINE"
                        PropertyData.PropertyValueCont = "オフラインOR電源オフ"
                End Select

                '------------------------------------------------------------------------
                'ResultCode
            Case "ResultCode", "8"
                PropertyData.PropertyName = "resultcode"
                PropertyData.PropertyCont = "Property変更時の戻り値の取得"
                ' Read from entry 1 of fMainForm.dicErrCode, not from objDRAWER, so it reports
                ' whatever result was last stored there by other code.
                Value = fMainForm.dicErrCode(1).ResultCode
                PropertyData.PropertyValue = CStr(Value)
                ' Cleared explicitly because the result code is shown only as a plain number, such
                ' as "0".
                PropertyData.PropertyValueCont = ""
                '------------------------------------------------------------------------
                'ResultCodeExtended
            Case "ResultCodeExtended", "9"
                PropertyData.PropertyName = "ResultCodeExtended"
                PropertyData.PropertyCont = "クラス固有のエラー情報"
                ' Comes from the same dicErrCode(1) record as ResultCode. Codes 201 to 216 map to
                ' named constants, and PropertyValueCont is never written in this branch.
                Value = fMainForm.dicErrCode(1).ResultCodeExtended
                Select Case Value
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
                    ' Unmapped codes fall back to their decimal text; for example, 300 becomes
                    ' "300".
                    Case Else
                        PropertyData.PropertyValue = CStr(Value)
                End Select
                '------------------------------------------------------------------------
                'State
            Case "State", "10"
                PropertyData.PropertyName = "State"
                PropertyData.PropertyCont = "コントロールの状態"
                ' States 1 to 4 map to CLOSED, IDLE, BUSY and ERROR; any other value leaves the
                ' value fields unset.
                Value = objDRAWER.State
                Select Case Value
                    Case 1
                        PropertyData.PropertyValue = ("OPOS_S_CLOSED")
                        PropertyData.PropertyValueCont = "クローズ"
                    Case 2
                        PropertyData.PropertyValue = "OPOS_S_IDLE"
                        PropertyData.PropertyValueCont = "正常"
                    Case 3
                        PropertyData.PropertyValue = "OPOS_S_BUSY"
                        PropertyData.PropertyValueCont = "ビジー"
                    Case 4
                        PropertyData.PropertyValue = "OPOS_S_ERROR"
                        PropertyData.PropertyValueCont = "エラー"
                End Select
                '------------------------------------------------------------------------
                '実機コントロールオブジェクトのクラス名は取得しない
            Case "ControlObjectDescription", "11"
            ' This branch and ControlObjectDescription are matched but do nothing, so the caller's
            ' PropertyData stays unchanged.
            Case "ControlObjectVersion", "12"

                'ServiceObjectDescription
            Case "ServiceObjectDescription", "13"
                PropertyData.PropertyName = "ServiceObjectDescription"
                PropertyData.PropertyCont = "サービスオブジェクト製造会社情報"
                ' Copied as-is, like CheckHealthText, so PropertyValueCont keeps its previous
                ' content.
                PropertyData.PropertyValue = objDRAWER.ServiceObjectDescription
                'ServiceObjectVersion
            Case "ServiceObjectVersion", "14"
                PropertyData.PropertyName = "ServiceObjectVersion"
                PropertyData.PropertyCont = "サービスオブジェクトバージョン情報"
                ' ServiceObjectVersion is turned into text with ToString for display, with no
                ' further decoding.
                PropertyData.PropertyValue = objDRAWER.ServiceObjectVersion.ToString
                'DeviceDescription
            Case "DeviceDescription", "15"
                PropertyData.PropertyName = "DeviceDescription "
                PropertyData.PropertyCont = "デバイスを識別する文字列"
                ' Copied directly from the drawer object; PropertyValueCont is not set here.
                PropertyData.PropertyValue = objDRAWER.DeviceDescription
                'DeviceName
            Case "DeviceName", "16"
                PropertyData.PropertyName = "DeviceName"
                PropertyData.PropertyCont = "デバイスを識別する文字列(短縮)"
                ' The device's own DeviceName property is read here, not strDeviceName from the
                ' lookup.
                PropertyData.PropertyValue = objDRAWER.DeviceName
                '------------------------------------------------------------------------
                'CapStatus
            Case "CapStatus", "17"
                PropertyData.PropertyName = "CapStatus"
                PropertyData.PropertyCont = "ドロワー開閉状態通知"
                ' True becomes -1, meaning status reporting is available (通知); False becomes 0
                ' (非通知).
                Value = CInt(objDRAWER.CapStatus)
                Select Case Value
                    Case -1
                        PropertyData.PropertyValue = ("True")
                        PropertyData.PropertyValueCont = "通知"
                    Case 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "非通知"
                End Select
                '------------------------------------------------------------------------
                'CapStatusMultiDrawerDetect
            Case "CapStatusMultiDrawerDetect", "18"
                ' Name and description are always set, but the value is read only when the version
                ' check below passes.
                PropertyData.PropertyName = "CapStatusMultiDrawerDetect"
                PropertyData.PropertyCont = "複数ドロワー構成で、どのドロワーにたいしても開閉状態を通知"

                '-------------------------------------------------------------
                'DevelopmentVersion
                'Ver1.5以上がサポート範囲
                '-------------------------------------------------------------
                If (DraVersion >= 1005000) Then
                    ' Reached only when DraVersion is at least 1005000. Below that, PropertyValue
                    ' and PropertyValueCont keep the caller's prior content, while the name fields
                    ' above are already updated.
                    Value = CInt(objDRAWER.CapStatusMultiDrawerDetect)
                    Select Case Value
                        Case -1
                            PropertyData.PropertyValue = ("True")
                            PropertyData.PropertyValueCont = "可能"
                        Case 0
                            PropertyData.PropertyValue = "False"
                            PropertyData.PropertyValueCont = "不可能"
                    End Select
                End If

                'DrawerOpened
            Case "DrawerOpened", "19"
                PropertyData.PropertyName = "DrawerOpened"
                PropertyData.PropertyCont = "ドロワー開閉状態"
                ' True becomes -1, shown as "True" with オープン; False becomes 0, shown as "False"
                ' with クローズ.
                Value = CInt(objDRAWER.DrawerOpened)
                Select Case Value
                    Case -1
                        PropertyData.PropertyValue = ("True")
                        PropertyData.PropertyValueCont = "オープン"
                    Case 0
                        PropertyData.PropertyValue = "False"
                        PropertyData.PropertyValueCont = "クローズ"
                End Select
                '------------------------------------------------------------------------
                'OpenResult
            Case "OpenResult", "20"
              
        End Select

    End Sub
End Module
