''' <summary>
''' Checks the options window against an ini file in the program's startup folder: each test writes
''' or deletes that file, shows a Form2, then reads what clicking OK leaves in it. xUnit calls
''' Dispose after every test, so the file is deleted each time and no test sees another test's
''' settings.
''' </summary>
Public Class OptionsTests
    Implements IDisposable

    Private ReadOnly iniFile As String = Path.Combine(Application.StartupPath, "ibpmcounter.ini")

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(iniFile)
    End Sub

    <Fact>
    Public Sub LoadShowsTheIniValuesAndOkWritesThemBack()
        File.WriteAllLines(iniFile, {"[Person]", "MyName=Taro", "PostMain=060", "PostSub=0001", _
            "Year=1990", "Month=07", "Day=15", "sex=Female"})
        Using form As New Form2()
            form.Show()
            Assert.Equal("Taro", form.TxtMyName.Text)
            Assert.Equal("060", form.TxtPostMain.Text)
            Assert.Equal("0001", form.TxtPostSub.Text)
            Assert.Equal("1990", form.TxtYear.Text)
            Assert.Equal("Female", form.CmbSex.Text)
            ' Only Day is edited, so the other values, such as the zero-padded Month of 07, are
            ' expected to be written back exactly as loaded.
            form.TxtDay.Text = "16"
            form.BtnOk.PerformClick()
        End Using
        Dim saved() As String = File.ReadAllLines(iniFile)
        Assert.Contains("MyName=Taro", saved)
        Assert.Contains("Day=16", saved)
        Assert.Contains("Month=07", saved)
    End Sub

    <Fact>
    Public Sub OkWithAnEmptyNameSavesAGeneratedName()
        File.Delete(iniFile)
        Using form As New Form2()
            form.Show()
            Assert.Equal("", form.TxtMyName.Text)
            Assert.Equal("0", form.TxtPostMain.Text)
            form.BtnOk.PerformClick()
        End Using
        ' The generated name is expected to be four digits, a lowercase i, then four digits, on a
        ' line of its own. (?m) makes ^ and $ match at each line.
        Assert.Matches("(?m)^MyName=\d{4}i\d{4}$", File.ReadAllText(iniFile))
    End Sub

End Class
