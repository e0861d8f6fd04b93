' Bit flags choosing which kinds of fields are mapped; 0 sets neither bit, and 3 sets both.
Imports System

Namespace DynamicCall
	<Flags> _
	Public Enum FieldMapping
		ExplicitColumnsOnly = 0
		PublicFields = 1
		PrivateFields = 2
	End Enum


End Namespace
