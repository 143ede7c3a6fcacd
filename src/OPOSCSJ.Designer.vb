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
	
End Module
