''' <summary>
''' The program-wide values that the screens read, and the start of the program: Sub Main fills
''' them from the appSettings of App.config and opens the commission screen.
''' </summary>
Public Module modMain
    Public sComponentPath, sMenudesc, sCompName, sUserId, sAccess As String
    Public snoofbranches As Integer
    Public sBranCode, sYearTag As String
    Public dsnCompType, dsnCompStr, sErrMessage As String

    Public Sub Main()
        Dim settings = System.Configuration.ConfigurationManager.AppSettings
        dsnCompType = settings("DatabaseType")
        dsnCompStr = settings("ConnectionString")
        sCompName = settings("CompanyName")
        sUserId = settings("UserId")
        sAccess = settings("Access")
        sBranCode = settings("BranchCode")
        sYearTag = settings("YearTag")
        sMenudesc = settings("MenuDescription")
        sComponentPath = Application.StartupPath
        snoofbranches = getdata(dsnCompType, dsnCompStr, "select brancode from glbranches").Rows.Count
        Application.Run(New OESperComm)
    End Sub
End Module
