Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDatenbank
    Public Function Neue_Datenbank() As String
        Dim ordner As String = Path.Combine(Path.GetTempPath(), "eud_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ordner)
        Dim datei As String = Path.Combine(ordner, "DATABASE.MDB")
        Dim psi As New ProcessStartInfo("sqlite3", """" & datei & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Using p As Process = Process.Start(psi)
            p.StandardInput.Write(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DB", "schema.sql")))
            p.StandardInput.Close()
            p.WaitForExit()
        End Using
        WSS.AppPath = ordner
        WSS.AccessDB = datei
        WSS.UpdateDB = Path.Combine(ordner, "UPDATE.MDB")
        WSS.New_Connection(True)
        Return datei
    End Function

    Public Function Aufruf(ByVal obj As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(obj, args)
    End Function
End Module
