Imports System.Runtime.InteropServices

Namespace DynamicCall
	<Flags> _
	Friend Enum TRecordState As Byte
		''' <summary>
		''' Zero means no flag is set, so test for Disposed with And, not New.
		''' </summary>
		[New] = 0
		Disposed = &H1
	End Enum
End Namespace
