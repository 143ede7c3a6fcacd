Option Strict Off
Option Explicit On
Module OposCSJ
	
	' エラーコードの追加
	' OPOS_E_EXTENDED   : (因子のエラーを基にする)拡張エラーコードの定数のうち一番最小の値
	' この定数からはつぎのエラーコードを示します
	
	
	' このファイルでは拡張してエラーコードを定義するために
	' OPOS.BASに記述されている OPOS_E_EXTENDED値を利用できませんでしたので
	' OPOS.BASでの定義と同じ値設定しています
	'
	'注意: OPOS.BASの記述が変更された場合　このままでは動作展保証できません！
	'      OPOS.BAS変更に従ってこのファイルの値も同様に　変更する必要があります
	
	Public Const OPOS_EX_UNKNOWN As Integer = 60000         ' 不明
	Public Const OPOS_EX_NOTFOUND As Integer = 60000 + 1    ' 見つからない
	Public Const OPOS_EX_NOTCONNECTED As Integer = 60000 + 2 ' 接続されていない
	Public Const OPOS_EX_OFFLINE As Integer = 60000 + 3     ' オフライン

	' OPOS.BAS constants that the macros name, with the POS for .NET values they stand for.
	Public Const OPOS_PN_DISABLED As Integer = Microsoft.PointOfService.PowerNotification.Disabled
	Public Const OPOS_PN_ENABLED As Integer = Microsoft.PointOfService.PowerNotification.Enabled
	Public Const PTR_CN_DISABLED As Integer = Microsoft.PointOfService.PrinterCartridgeNotify.Disabled
	Public Const PTR_CN_ENABLED As Integer = Microsoft.PointOfService.PrinterCartridgeNotify.Enabled
	Public Const PTR_CS_UNICODE As Integer = Microsoft.PointOfService.PosPrinter.CharacterSetUnicode
	Public Const PTR_CS_ASCII As Integer = Microsoft.PointOfService.PosPrinter.CharacterSetAscii
	Public Const PTR_CS_WINDOWS As Integer = Microsoft.PointOfService.PosPrinter.CharacterSetAnsi
	Public Const PTR_COLOR_PRIMARY As Integer = Microsoft.PointOfService.PrinterColors.Primary
	Public Const PTR_COLOR_CUSTOM1 As Integer = Microsoft.PointOfService.PrinterColors.Custom1
	Public Const PTR_COLOR_CUSTOM2 As Integer = Microsoft.PointOfService.PrinterColors.Custom2
	Public Const PTR_COLOR_CUSTOM3 As Integer = Microsoft.PointOfService.PrinterColors.Custom3
	Public Const PTR_COLOR_CUSTOM4 As Integer = Microsoft.PointOfService.PrinterColors.Custom4
	Public Const PTR_COLOR_CUSTOM5 As Integer = Microsoft.PointOfService.PrinterColors.Custom5
	Public Const PTR_COLOR_CUSTOM6 As Integer = Microsoft.PointOfService.PrinterColors.Custom6
	Public Const PTR_COLOR_CYAN As Integer = Microsoft.PointOfService.PrinterColors.Cyan
	Public Const PTR_COLOR_MAGENTA As Integer = Microsoft.PointOfService.PrinterColors.Magenta
	Public Const PTR_COLOR_YELLOW As Integer = Microsoft.PointOfService.PrinterColors.Yellow
	Public Const PTR_MM_DOTS As Integer = Microsoft.PointOfService.MapMode.Dots
	Public Const PTR_MM_TWIPS As Integer = Microsoft.PointOfService.MapMode.Twips
	Public Const PTR_MM_ENGLISH As Integer = Microsoft.PointOfService.MapMode.English
	Public Const PTR_MM_METRIC As Integer = Microsoft.PointOfService.MapMode.Metric
	
End Module
