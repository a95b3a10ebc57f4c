''' <summary>
''' The site's error log (Global.asax sets the folder to ~/errorlog): one appended file a month.
''' Needs MONO_IOMAP=all, as the site does, for the code's backslash path.
''' </summary>
Public Class FileLoggerTests

    <Fact>
    Public Sub WriteLog_PripisujeDoMesacnehoSuboru()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "galroLia_log_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        galroLia.FileLogger.path = dir
        galroLia.FileLogger.logFileName = "galroLia"
        galroLia.FileLogger.WriteLog("prvá chyba")
        galroLia.FileLogger.WriteLog("druhá chyba")
        Dim subor = IO.Path.Combine(dir, "galroLia_" & Format(Now, "yyyyMM") & ".log")
        Dim text = IO.File.ReadAllText(subor)
        Assert.True(text.IndexOf("prvá chyba") < text.IndexOf("druhá chyba"))
        Assert.Contains(Format(Now, "dd.MM.yyyy"), text)
    End Sub

    <Fact>
    Public Sub WriteLog_NezapisatelnyPriecinok_ChybuPohlti()
        galroLia.FileLogger.path = IO.Path.Combine(IO.Path.GetTempPath(), "galroLia_niet_" & Guid.NewGuid().ToString("N"))
        galroLia.FileLogger.WriteLog("chyba")
    End Sub

End Class
