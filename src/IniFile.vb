' Reads and writes key values in INI files through the Windows private-profile API declared in
' INIint. INI always works on the file named by GlobalVar.iniFile, while BINI takes the file name
' from the caller; both go through the same two calls.
Imports System.Text
Imports System.Runtime.InteropServices

Public Class INIint
    <DllImport("kernel32", EntryPoint:="WritePrivateProfileString")>
    Public Shared Function Schreiben(ByVal Sektion As String,
                                       ByVal Key As String,
                                       ByVal Value As String,
                                       ByVal Dateiname As String) As Integer
    End Function

    <DllImport("kernel32", EntryPoint:="GetPrivateProfileString")>
    Public Shared Function Lesen(ByVal Sektion As String,
                                      ByVal Key As String,
                                      ByVal StandartVal As String,
                                      ByVal Result As StringBuilder,
                                      ByVal Size As Integer,
                                      ByVal Dateiname As String) As Integer
    End Function

End Class

Public Class INI
    Public Shared Function WriteIni(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        ' The integer result of the API call is not passed on, and the function returns Nothing in
        ' every case.
        INIint.Schreiben(Section, Key, Value, GlobalVar.iniFile)
        Return Nothing
    End Function

    Public Shared Function ReadIni(ByVal Section As String, ByVal Key As String)
        Dim sb As New StringBuilder(4096)
        ' The value is read into a 4096-character buffer, and longer values are cut to fit. A
        ' missing section or key yields the empty default, so it reads the same as an empty value.
        INIint.Lesen(Section, Key, "", sb, sb.Capacity, GlobalVar.iniFile)
        Return sb.ToString
    End Function

End Class
Public Class BINI
    Public Shared Function WriteIni(ByVal Filename As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
        INIint.Schreiben(Section, Key, Value, Filename)
        Return Nothing
    End Function

    Public Shared Function ReadIni(ByVal Filename As String, ByVal Section As String, ByVal Key As String)
        Dim sb As New StringBuilder(4096)
        INIint.Lesen(Section, Key, "", sb, sb.Capacity, Filename)
        Return sb.ToString
    End Function
End Class
