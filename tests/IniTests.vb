Imports System.IO
Imports Doc2Archiv

Public Class IniTests

    <Fact>
    Public Sub IniWriteAndRead_KeepSectionsAndUpdateAKeyInPlace()
        Dim folder = Ui.FreshSettings()
        Dim db As New DBClasses
        db.IniWrite("Konfiguration", "Servername", "127.0.0.1")
        db.IniWrite("Lizenz", "UserName", "Max Mustermann")
        db.IniWrite("Konfiguration", "Port", "3306")
        ' Writing Servername again replaces its value in place, so it stays first in its section,
        ' and Port, new there, follows it.
        db.IniWrite("Konfiguration", "Servername", "db.local")

        ' Section and key match regardless of case. A missing key or section reads as an empty
        ' string.
        Assert.Equal("db.local", db.IniRead("konfiguration", "SERVERNAME"))
        Assert.Equal("3306", db.IniRead("Konfiguration", "Port"))
        Assert.Equal("Max Mustermann", db.IniRead("Lizenz", "UserName"))
        Assert.Equal("", db.IniRead("Konfiguration", "DBSelect"))
        Assert.Equal("", db.IniRead("Fehlt", "Servername"))
        Assert.Equal({"[Konfiguration]", "Servername=db.local", "Port=3306", "[Lizenz]", "UserName=Max Mustermann"},
                     File.ReadAllLines(Path.Combine(folder, "Doc2Archiv", "Doc2Archiv.ini")))
    End Sub

End Class
