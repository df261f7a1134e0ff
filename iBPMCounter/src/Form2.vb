' Edits a person's profile (name, the two Post fields, year, month, day and sex) and keeps it in
' ibpmcounter.ini beside the executable. On load the form builds the ini path and calls ReadIni to
' fill the Str fields, then copies those fields into the text boxes and combo box. The OK button
' supplies a generated name if none was typed, then calls SaveIni, which writes straight from the
' controls, and closes the form. Both methods use the Win32 private-profile functions, so their
' section and key names must match.
Imports System.Text
Imports System.Runtime.InteropServices

Public Class Form2
    Dim StrMyName As String
    Dim StrPostMain As String
    Dim StrPostSub As String
    Dim StrYear As String
    Dim StrMonth As String
    Dim StrDay As String
    Dim StrMaleFemale As String
    Private objControl As Object
    Private myLeft As Integer
    Private myTop As Integer
    Private myWidth As Integer
    Private myHeight As Integer
    Private myTxt As String
    Private iniFileName As String
    Private MyRand As New Random

    Public Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" (ByVal lpAppName As String, _
    ByVal lpKeyName As String, ByVal lpDefault As String, _
    ByVal lpReturnedString As StringBuilder, _
    ByVal nSize As Int32, ByVal lpFileName As String) As Int32

    ' The strings go in as plain strings: handed by reference, Mono would read a Japanese one back
    ' with too few bytes and throw.
    Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpAppName As String, _
    <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Int32

    Public Declare Auto Function GetPrivateProfileInt Lib "KERNEL32.DLL" (ByVal lpAppName As String, _
    ByVal lpKeyName As String, ByVal nDefault As Int32, ByVal lpFileName As String) As Int32

    Private Sub CmdOpOk_Click(ByVal Index As Integer)
        StrMyName = TxtMyName.Text
        StrPostMain = TxtPostMain.Text
        StrPostSub = TxtPostSub.Text
        StrYear = TxtYear.Text
        StrMonth = TxtMonth.Text
        StrDay = TxtDay.Text
        For Each objControl In Me.Controls
            If (TypeName(objControl) = "OptionButton" And objControl.Value) Then
                StrMaleFemale = objControl.Name
                Exit For
            End If
        Next
      
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CmbSex.Items.Add("Male")
        CmbSex.Items.Add("Female")

        ' Alpha switches the input method to single-byte alphanumeric, so these numeric fields
        ' take digits without IME conversion.
        TxtPostMain.ImeMode = Windows.Forms.ImeMode.Alpha
        TxtPostSub.ImeMode = Windows.Forms.ImeMode.Alpha
        TxtYear.ImeMode = Windows.Forms.ImeMode.Alpha
        TxtMonth.ImeMode = Windows.Forms.ImeMode.Alpha
        TxtDay.ImeMode = Windows.Forms.ImeMode.Alpha

        ' MaxLength only limits typing; values loaded from the ini below are set through Text and
        ' are not cut to these lengths.
        TxtPostMain.MaxLength = 3
        TxtPostSub.MaxLength = 4
        TxtYear.MaxLength = 4
        TxtMonth.MaxLength = 2
        TxtDay.MaxLength = 2

        iniFileName = "ibpmcounter.ini"
        Dim st As String = Application.StartupPath

        ' A backslash is added only when missing, so C:\Tools and C:\Tools\ both give
        ' C:\Tools\ibpmcounter.ini.
        If (st.EndsWith("\") = False) Then
            st = st & "\"
        End If
        iniFileName = st & iniFileName

        ' This must come after iniFileName is built. ReadIni only fills the Str fields, and the
        ' lines below move them into the controls.
        ReadIni()

        TxtMyName.Text = StrMyName
        TxtPostMain.Text = StrPostMain
        TxtPostSub.Text = StrPostSub
        TxtYear.Text = StrYear
        TxtMonth.Text = StrMonth
        TxtDay.Text = StrDay
        ' Setting Text shows the saved value even if it matches neither item; an empty saved sex
        ' leaves the combo blank.
        CmbSex.Text = StrMaleFemale


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        If TxtMyName.Text = "" Then
            ' The upper bound of Next is exclusive, so each half is a four-digit number from 1000
            ' to 9999, e.g. 4821i7305.
            StrMyName = CStr(MyRand.Next(1000, 10000)) + "i" + CStr(MyRand.Next(1000, 10000))
            TxtMyName.Text = StrMyName
        End If
        ' SaveIni reads the controls, not the Str fields, so the generated name is saved only
        ' because it was copied into TxtMyName.
        SaveIni()
        Me.Close()
    End Sub


    Private Sub ReadIni()
        ' One buffer is reused for every read, and each call overwrites it. Values longer than 255
        ' characters come back cut short, because nSize counts the terminating null.
        Dim sb As New StringBuilder()
        sb.Capacity = 256

        ' A missing key gives the default 0; SaveIni stores the window title under this key.
        myLeft = GetPrivateProfileInt("Person", "Text", 0, iniFileName)
        ' These are read as text, so leading zeros stay; an absent key gives the default "0".
        GetPrivateProfileString("Person", "PostMain", "0", sb, sb.Capacity, iniFileName)
        StrPostMain = sb.ToString()
        GetPrivateProfileString("Person", "PostSub", "0", sb, sb.Capacity, iniFileName)
        StrPostSub = sb.ToString()
        GetPrivateProfileString("Person", "Year", "0", sb, sb.Capacity, iniFileName)
        StrYear = sb.ToString()
        GetPrivateProfileString("Person", "Month", "0", sb, sb.Capacity, iniFileName)
        StrMonth = sb.ToString()
        GetPrivateProfileString("Person", "Day", "0", sb, sb.Capacity, iniFileName)
        StrDay = sb.ToString()
        ' SaveIni writes the form height under Ver as text, and it is read back here into
        ' myHeight.
        myHeight = GetPrivateProfileInt("System", "Ver", 0, iniFileName)


        ' Name and sex default to empty rather than "0", so with no ini file these fields show
        ' blank and BtnOk generates a name.
        GetPrivateProfileString("Person", "MyName", "", sb, sb.Capacity, iniFileName)
        StrMyName = sb.ToString()

        GetPrivateProfileString("Person", "sex", "", sb, sb.Capacity, iniFileName)
        StrMaleFemale = sb.ToString()

    End Sub

    Private Sub SaveIni()


        WritePrivateProfileString("Person", "Text", Me.Text, iniFileName)
        WritePrivateProfileString("Person", "MyName", TxtMyName.Text, iniFileName)
        WritePrivateProfileString("Person", "PostMain", TxtPostMain.Text, iniFileName)
        WritePrivateProfileString("Person", "PostSub", TxtPostSub.Text, iniFileName)
        WritePrivateProfileString("Person", "Year", TxtYear.Text, iniFileName)
        WritePrivateProfileString("Person", "Month", TxtMonth.Text, iniFileName)
        WritePrivateProfileString("Person", "Day", TxtDay.Text, iniFileName)
        WritePrivateProfileString("Person", "sex", CmbSex.Text, iniFileName)

        ' Me.Height is an Integer and is converted to its decimal text for the string parameter.
        WritePrivateProfileString("System", "Ver", Me.Height, iniFileName)
    End Sub


End Class
