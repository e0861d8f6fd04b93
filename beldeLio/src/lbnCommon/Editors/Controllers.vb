' Declares editor and trigger enumerations, and IKeyDown, which receives key press, down and up
' events together with the ExportedCell they concern.
Imports beldeLio.Enums
Namespace lbnCommon.Editors
	''' <summary>
	''' Explicit values 0 to 4 fix the stored byte for each code.
	''' </summary>
	Public Enum lbeCallerFlag As Byte
		Edit_ChangeCell = 0
		Edit_Click = 1
		Edit_DblClick = 2
		Edit_KeyPress = 3
		Repaint = 4
	End Enum

End Namespace

Namespace lbnCommon.Triggers
    Public Enum lbeTriggerType As Byte
        ValueFromSqlCmd = 0
        ValueInList = 1
    End Enum

    Public Enum lbeTriggerTaskType As Byte
        UpdateGrid = 0
        UpdateDataTable = 1
    End Enum
End Namespace

Namespace lbnCommon.Controllers
	Public Interface IKeyDown
		''' <summary>
		''' KeyPress carries a character, while KeyDown and KeyUp carry key codes.
		''' </summary>
		Sub CellKeyPress(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		Sub CellKeyDown(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.Windows.Forms.KeyEventArgs)
		Sub CellKeyUp(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.Windows.Forms.KeyEventArgs)
	End Interface

End Namespace
