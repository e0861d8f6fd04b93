Namespace lbnDevices.Display
Public Enum CustomerDispiayType As Byte
	Clear = 0
	Price '显示应收金额
	Total '显示收款总额
	Recive '显示实收金额
	Change '显示找零金额
	OpenMoneyBox '打开钱箱
End Enum
End Namespace
