' Supplies the design-time conversion for lbcPageSettings, which names this converter in its
' TypeConverter attribute, so the settings appear as an expandable node in a property grid.
' ConvertTo with a String destination remembers the instance it was given in _myPage. ConvertFrom
' later builds a new lbcPageSettings by copying values from that remembered instance instead of
' reading the incoming value. A ConvertTo call must therefore come before ConvertFrom.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports System.Globalization
Imports System.ComponentModel.Design.Serialization
Imports System.Windows.Forms.Design

Namespace lbDrawEngine.dorteVel.Shapes
    Class PageSettingConverter
        Inherits ExpandableObjectConverter

        ''' <summary>
        ''' Set only by ConvertTo with a String destination, and stays Nothing until then.
        ''' </summary>
        Private _myPage As lbcPageSettings
        Public Sub New()
        End Sub
        Public Overrides Function CanConvertTo _
           (ByVal context As ITypeDescriptorContext, ByVal destinationType As System.Type) _
           As Boolean

            ' Reports conversion to lbcPageSettings itself as supported; every other destination
            ' is left to the base converter.
            If destinationType Is GetType(Shapes.lbcPageSettings) Then _
               Return True

            Return MyBase.CanConvertTo(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom _
           (ByVal context As ITypeDescriptorContext, ByVal sourceType As System.Type) _
           As Boolean

            If sourceType Is GetType(System.String) Then _
               Return True

            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        ''' <summary>
        ''' Only an lbcPageSettings value takes the copy path, and strings and all other values go
        ''' to the base converter. The copy reads from _myPage, not from value. Any exception during
        ''' the copy is rethrown as an ArgumentException that quotes the text of value.
        ''' </summary>
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

            If TypeOf value Is Shapes.lbcPageSettings Then
                Try
                    Dim v As New lbcPageSettings
                    With Me._myPage
                        v.PageUnit = .PageUnit
                        v.PaperType = .PaperType
                        v.Width = .Width
                        v.Height = .Height
                        v.MarginLeft = .MarginLeft
                        v.MarginRight = .MarginRight
                        v.MarginBottom = .MarginBottom
                        v.MarginTop = .MarginTop

                    End With
                    Return v
                Catch ex As System.Exception
                    Throw New System.ArgumentException("CANNOT convert '" & value.ToString() & "' to type lbcPageSettings")
                End Try
            Else

                Return MyBase.ConvertFrom(context, culture, value)
            End If
        End Function
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If destinationType Is GetType(String) AndAlso _
               TypeOf value Is lbcPageSettings Then
                ' The instance is kept for a later ConvertFrom, and its text is returned.
                Me._myPage = CType(value, lbcPageSettings)

                Return MyBase.ConvertTo(context, culture, value, destinationType)
            Else

                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        End Function
        ''' <summary>
        ''' Accepts every value, so validation through this converter never rejects input.
        ''' </summary>
        Public Overrides Function IsValid(ByVal context As ITypeDescriptorContext, ByVal value As Object) As Boolean
            Return True
        End Function
    End Class
End Namespace
