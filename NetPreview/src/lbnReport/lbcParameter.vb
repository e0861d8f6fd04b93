' Models one report query parameter: a name, display text, a value type, and either a single value
' or a from/to range. SetValue stores one value in ValueFrom and switches to single-value mode.
' SetValues stores a range, reusing From as To when To is missing or empty. The SQL members turn
' the values into literals chosen by ValueType and build a WHERE fragment, either an equality or a
' between-range, according to the mode.
Imports NetPreview.Utilities.BasicFuncs

Namespace lbnReport

    Public Class lbcParameter
        Public ValueType As lbeParamValType = lbeParamValType.VTString
        Public Name As String = ""
        Public Text As String = ""

        Public ValueFrom As Object
        Public ValueTo As Object
        ''' <summary>
        ''' Starts True, so a new parameter is in range mode until SetValue is called.
        ''' </summary>
        Protected m_IsTwoValues As Boolean = True
        ''' <summary>
        ''' Value maps to ValueTo, not ValueFrom, so after SetValue it still returns whatever
        ''' ValueTo held before.
        ''' </summary>
        Public Property Value() As Object
            Get
                Return ValueTo
            End Get
            Set(ByVal Value As Object)
                ValueTo = Value
            End Set
        End Property
        ''' <summary>
        ''' Looks at ValueFrom only. A string is True when it contains "Yes" or "True" anywhere,
        ''' ignoring case, so "yes please" gives True and "1" gives False. A non-string numeric
        ''' value is True when Int of it is above 0, so 0.9 gives False and 1.5 gives True. Any
        ''' other value gives False.
        ''' </summary>
        Public ReadOnly Property BooleanValue() As Boolean
            Get
                If TypeOf ValueFrom Is String Then
                    If InStr(CType(ValueFrom, String), "Yes", CompareMethod.Text) > 0 Then
                        Return True
                    ElseIf InStr(CType(ValueFrom, String), "True", CompareMethod.Text) > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    If IsNumeric(ValueFrom) Then
                        If Int(ValueFrom) > 0 Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If
            End Get
        End Property

        Public ReadOnly Property IsTwoValues() As Boolean
            Get
                Return m_IsTwoValues
            End Get
        End Property

        Public Sub SetValue(ByVal oValueFrom As Object)
            Me.ValueFrom = oValueFrom
            m_IsTwoValues = False
        End Sub
        ''' <summary>
        ''' To falls back to From when it is Nothing, DBNull, or empty in its string form, e.g.
        ''' SetValues(5, "") leaves both From and To at 5.
        ''' </summary>
        Public Sub SetValues(ByVal oValueFrom As Object, ByVal oValueTo As Object)
            Me.ValueFrom = oValueFrom
            If oValueTo Is Nothing OrElse IsDBNull(oValueTo) Then
                Me.ValueTo = Me.ValueFrom
            Else
                If Len(CStr(oValueTo)) < 1 Then
                    Me.ValueTo = Me.ValueFrom
                Else
                    Me.ValueTo = oValueTo
                End If
            End If
            m_IsTwoValues = True
        End Sub

        Public Sub New(ByVal sName As String, ByVal sText As String)
            Me.Name = sName
            Me.Text = sText
        End Sub
        Public Sub New(ByVal sName As String, ByVal sText As String, ByVal eValueType As lbeParamValType)
            Me.Name = sName
            Me.Text = sText
            Me.ValueType = eValueType
        End Sub

        ''' <summary>
        ''' Nothing and DBNull read as ""; any other value goes through the VB String conversion, so
        ''' numbers and dates come back as text.
        ''' </summary>
        Public Property TextOfValueFrom() As String
            Get
                If ValueFrom Is Nothing OrElse IsDBNull(ValueFrom) Then
                    Return ""
                Else
                    Return CType(ValueFrom, String)
                End If
            End Get
            Set(ByVal Value As String)
                ValueFrom = Value
            End Set
        End Property
        Public Property TextOfValueTo() As String
            Get
                If ValueTo Is Nothing OrElse IsDBNull(ValueTo) Then
                    Return ""
                Else
                    Return CType(ValueTo, String)
                End If
            End Get
            Set(ByVal Value As String)
                ValueTo = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds " (field between from and to) " in range mode or " (field = from) " otherwise.
        ''' For example, numeric 10 to 20 on Qty gives " (Qty between 10 and 20) ". A ValueType
        ''' outside the four cases leaves both literals empty, unlike SQLValueFrom and SQLValueTo,
        ''' which fall back to AddC.
        ''' </summary>
        Public Function SQLWhereSection(ByVal sFieldName As String) As String
            Dim sFrom As String = ""
            Dim sTo As String = ""
            Select Case ValueType
                Case lbeParamValType.VTString
                    sFrom = AddNC(TextOfValueFrom)
                    sTo = AddNC(TextOfValueTo)
                Case lbeParamValType.VTNumeric
                    ' The invariant culture keeps "." as the decimal separator whatever the
                    ' machine's locale, e.g. 1.5 gives "1.5".
                    sFrom = Convert.ToString(NZN(ValueFrom), System.Globalization.CultureInfo.InvariantCulture)
                    sTo = Convert.ToString(NZN(ValueTo), System.Globalization.CultureInfo.InvariantCulture)
                Case lbeParamValType.VTDateTime
                    sFrom = AddC(TextOfValueFrom)
                    sTo = AddC(TextOfValueTo)
                Case lbeParamValType.VTYesNo
                    sFrom = AddC(TextOfValueFrom)
                    sTo = AddC(TextOfValueTo)
            End Select
            ' The mode flag alone decides the shape of the fragment, even when From and To are
            ' equal.
            If IsTwoValues Then
                Return " (" & sFieldName & " between " & sFrom & " and " & sTo & ") "
            Else
                Return " (" & sFieldName & " = " & sFrom & ") "
            End If
        End Function

        ''' <summary>
        ''' Uses the same literal formatting as SQLWhereSection, but an unlisted ValueType falls
        ''' back to AddC.
        ''' </summary>
        Public ReadOnly Property SQLValueFrom() As String
            Get
                Select Case ValueType
                    Case lbeParamValType.VTString
                        Return AddNC(TextOfValueFrom)
                    Case lbeParamValType.VTNumeric
                        Return Convert.ToString(NZN(ValueFrom), System.Globalization.CultureInfo.InvariantCulture)
                    Case lbeParamValType.VTDateTime
                        Return AddC(TextOfValueFrom)
                    Case lbeParamValType.VTYesNo
                        Return AddC(TextOfValueFrom)
                    Case Else
                        Return AddC(TextOfValueFrom)
                End Select
            End Get
        End Property
        Public ReadOnly Property SQLValueTo() As String
            Get
                Select Case ValueType
                    Case lbeParamValType.VTString
                        Return AddNC(TextOfValueTo)
                    Case lbeParamValType.VTNumeric
                        Return Convert.ToString(NZN(ValueTo), System.Globalization.CultureInfo.InvariantCulture)
                    Case lbeParamValType.VTDateTime
                        Return AddC(TextOfValueTo)
                    Case lbeParamValType.VTYesNo
                        Return AddC(TextOfValueTo)
                    Case Else
                        Return AddC(TextOfValueTo)
                End Select
            End Get
        End Property

    End Class
End Namespace
