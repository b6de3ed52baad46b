''' <summary>
''' Starts the program. With no argument Form24 is the main window; "FormNN name=value ..."
''' opens that form instead, with each named public field set first (a String() field takes
''' the lines of the named text file, line k into element k).
''' </summary>
Module Startup
    <STAThread>
    Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Dim f As Form = New Form24
        If args.Length > 0 Then f = Activator.CreateInstance(Type.GetType("OBNOLIA." & args(0), True, True))
        For Each arg As String In args.Skip(1)
            Dim kv() As String = Split(arg, "=", 2)
            Dim fld As Reflection.FieldInfo = f.GetType().GetField(kv(0))
            If fld.FieldType Is GetType(String()) Then
                fld.SetValue(f, Split(vbLf & Replace(IO.File.ReadAllText(kv(1)), vbCr, ""), vbLf))
            Else
                fld.SetValue(f, kv(1))
            End If
        Next
        Application.Run(f)
    End Sub
End Module
