' Default user converter: for each row, DoWithLine returns the row's raw SourLine wrapped in
' double quotes, turning every source line into a quoted string of itself.
Imports System
Imports System.Math

Imports Microsoft.VisualBasic

Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.LbnCodeHelper.CodeConvert
Namespace lbDrawEngine.LbnCodeHelper.CodeConvert.lbnMyCodeConvert
Public Class VBCodeHelper
    Inherits VBCodeHelperBase
    '函数: Me.AddQ,Me.MidString,Me.LeftString,Me.RightString
    '参数属性: oLine.SourLine,oLine.Text,oLine.VarName,oLine.VarType,oLine.VarDefault
    Public Overrides Function DoWithLine(ByVal oLine As VBCodeLine) As String
        '转换为列表文本
        Return Me.AddQ(oLine.SourLine)

    End Function

End Class
End Namespace
