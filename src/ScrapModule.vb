Module ScrapModule
    Public strSiteName As String ' This variable holds the site name
    Public filePath As String
    Public elementName As String ' Contains the element name
    Public trialflag As Boolean
    Sub main()
        strSiteName = "PostCardLeadScraper"
        ' Path of My Documents
        filePath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        elementName = "PostCardLeadScraper"
        ' Load the form

        Dim mainForm As New FrmMain
        ' Blocks until FrmMain closes, and the globals above are set before any form code runs.
        Application.Run(mainForm)
    End Sub

    Public Function getStatus()
        Dim status As String = ""
        Return status
    End Function
    Public Sub setStatus(ByVal status As String)

    End Sub

    Public Enum optionReturnType As Short
        [Value] = 0
        InnerText = 1
        Both = 2
    End Enum
End Module
