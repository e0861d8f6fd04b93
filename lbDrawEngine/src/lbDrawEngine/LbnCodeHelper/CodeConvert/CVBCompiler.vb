' Compiles Visual Basic source text at runtime into a library assembly, then runs a helper class
' from that assembly on code lines. Compile resets the cached state and compiles the text. It
' keeps the assembly only when there are no errors; otherwise it shows each error text in a
' message box. Call_DoWithLine lazily creates the lbnMyCodeConvert.VBCodeHelper instance, casts it
' to VBCodeHelperBase and passes the line to it.
Imports Microsoft.VisualBasic
Imports System
Imports System.CodeDom.Compiler
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Interaction
Imports System.Reflection

Namespace lbDrawEngine.LbnCodeHelper.CodeConvert
Public Class CVBCompiler
    ''' <summary>
    ''' Nothing after a failed compile or Clear, and then Call_DoWithLine returns an empty string.
    ''' </summary>
    Protected mAssembly As System.Reflection.Assembly

    Private mInstance As Object = Nothing
    Private mVBCodeHelper As VBCodeHelperBase = Nothing

    Private Function GetDllFileName() As String
        Return ""
    End Function

    Public Sub Compile(sCompileText As String, Optional bCompileToFile As Boolean = False)
        Dim CompParams As New CompilerParameters()
        ' Clearing these forces Call_DoWithLine to build a new helper from the newly compiled
        ' assembly.
        mInstance = Nothing
        mVBCodeHelper = Nothing
        If Not bCompileToFile Then
            CompParams.GenerateInMemory = True
            mAssembly = Nothing
        Else
            CompParams.GenerateInMemory = False
            CompParams.OutputAssembly = GetDllFileName()
            mAssembly = Nothing
        End If
        ' With warning level 4 treated as errors, any warning counts in Errors and leaves
        ' mAssembly Nothing.
        CompParams.TreatWarningsAsErrors = True
        CompParams.WarningLevel = 4
        CompParams.CompilerOptions = "/target:library /optimize"


        ' The compiled source can only use types from these assemblies, and each must be
        ' resolvable at compile time.
        Dim assembliesToReference As String() = {"System.dll", "Microsoft.VisualBasic.dll", "system.data.dll", "lbDrawEngine_2.dll", "system.xml.dll", "System.Windows.Forms.dll", "System.Drawing.dll"}
        CompParams.ReferencedAssemblies.AddRange(assembliesToReference)

        Dim CodeProvider As New Microsoft.VisualBasic.VBCodeProvider
        Dim CompilerResults As CompilerResults
        Try

            CompilerResults = CodeProvider.CompileAssemblyFromSource(CompParams, New String() {sCompileText})
        Catch ex As Exception
            ' mAssembly is already Nothing here, so later calls return an empty string.
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        Dim Err As CompilerError
        For Each Err In CompilerResults.Errors
        Next Err

        Dim success As Boolean = False
        If CompilerResults.Errors.Count < 1 Then
            Try
                mAssembly = CompilerResults.CompiledAssembly
            Catch ex As Exception
                mAssembly = Nothing
            End Try
        Else
            Dim i As Integer
            For i = 0 To CompilerResults.Errors.Count - 1
                MsgBox(CompilerResults.Errors.Item(i).ErrorText)
            Next
            mAssembly = Nothing
        End If
        CodeProvider.Dispose()
        CodeProvider = Nothing
    End Sub

    Public Function Call_DoWithLine(oLine As VBCodeLine) As String
        If mAssembly Is Nothing Then Return ""
        If mInstance Is Nothing Then
            ' The True argument makes the type-name lookup ignore case; if no such type exists,
            ' mInstance stays Nothing.
            mInstance = mAssembly.CreateInstance("lbnMyCodeConvert.VBCodeHelper", True)
        End If
        ' The helper is created once per compiled assembly; Compile and Clear drop it.
        If mVBCodeHelper Is Nothing Then
            ' DirectCast throws if the compiled class does not derive from VBCodeHelperBase.
            mVBCodeHelper = DirectCast(mInstance, VBCodeHelperBase)
        End If
        Return mVBCodeHelper.DoWithLine(oLine)
    End Function

    Public Sub Clear()
        mAssembly = Nothing
        mInstance = Nothing
        mVBCodeHelper = Nothing
    End Sub

End Class
End Namespace
