Module Module1

    Sub Main()
        Dim p, s, str As String
        p = "YOUR_DB_PASSWORD"
        ' Trailing space separates path from arguments.
        s = """C:\Program Files\Firebird\Firebird_2_5\bin\gsec.exe"" "
        str = "-user sysdba -pass masterkey -mo sysdba -pw " & p
        ' Does not wait for completion.
        Call Shell(s & str, vbMinimizedFocus)
    End Sub

End Module
