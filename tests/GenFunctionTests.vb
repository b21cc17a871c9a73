Imports System.IO
Imports Cylaza.Sysatro.CAS.Domain

Public Class GenFunctionTests

    <Fact>
    Public Sub ConvertToDateTakesOnlyRealDatesInTheFormat()
        Dim genFun As New GenFunction
        Dim result As Date
        ' TryParseExact checks both the calendar and the exact layout: a leap day parses, while a
        ' day February never has and text in another layout both return False.
        Assert.True(genFun.ConvertToDate("29/02/2024", result, "dd/MM/yyyy"))
        Assert.Equal(New Date(2024, 2, 29), result)
        Assert.False(genFun.ConvertToDate("31/02/2026", result, "dd/MM/yyyy"))
        Assert.False(genFun.ConvertToDate("2026-12-16", result, "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub AddToLogFileAppendsToTheFileTheSettingNames()
        ' Builds the path the way AddToLogFile does and deletes the file first, so the assertions
        ' see only this call's lines.
        Dim logFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFile"))
        File.Delete(logFile)
        Dim genFun As New GenFunction
        genFun.AddToLogFile("Method : btnClear_Click", New InvalidOperationException("broken"), "", "")
        Dim text As String = File.ReadAllText(logFile)
        Assert.Contains("Method : btnClear_Click", text)
        Assert.Contains("InvalidOperationException: broken", text)
    End Sub

End Class
