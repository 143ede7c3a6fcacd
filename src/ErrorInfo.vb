Option Strict Off
Option Explicit On

''' <summary>
''' Both codes stay zero until a result is stored.
''' </summary>
Public Class ErrorInfo
	Public ResultCode As Microsoft.PointOfService.ErrorCode = 0
	Public ResultCodeExtended As Integer = 0
End Class

''' <summary>
''' The values stored in ErrorInfo.ResultCodeExtended.
''' </summary>
Public Enum ResCodeExtended
	Success = 0
End Enum
