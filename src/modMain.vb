''' <summary>
''' Holds state shared across the program and starts it: Main copies the database settings from the
''' app settings into clsCN, then opens frmGongJu, so those settings are in place before the form
''' runs.
''' </summary>
Module modMain
    Public ZHangTaoHao As String, NianDu As String, CHanPinLei As String
    Public MyName As String
    Public OKColor As Color = Color.Black
    Public ErrColor As Color = Color.Red
    Public SysDBName As String = "\bin\Config.TST"
    Public SysDBPass As String = "YOUR_DB_PASSWORD"

    Public clsAccCN As New clsConn.clsConn
    Public clsCN As New clsConn.clsConn

    ''' <summary>
    ''' The upper bound is 3, so this holds four entries, indexes 0 to 3.
    ''' </summary>
    Public Pic(3) As String

    Public Sub Main()
        With System.Configuration.ConfigurationManager.AppSettings
            clsCN.DBServer = .Item("DBServer")
            clsCN.DBUser = .Item("DBUser")
            clsCN.DBPass = .Item("DBPass")
            clsCN.DBName = .Item("DBName")
        End With
        ' Application.Run blocks until the form closes, so Main returns only then.
        Application.Run(New frmGongJu)
    End Sub

    Public Function GetSysPath() As String
        Dim app_path As String = Application.StartupPath()
        ' Adds a backslash only when it is missing, so "C:\App" becomes "C:\App\" and file names
        ' can be appended directly.
        If Mid(app_path, Len(app_path), 1) <> "\" Then app_path &= "\"
        GetSysPath = app_path
    End Function
End Module
