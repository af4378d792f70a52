Imports System.IO

''' <summary>
''' The database connection named by the host's config file, and small file and URL helpers.
''' </summary>
Module modDatabase

    Public dbConn As OleDb.OleDbConnection
    Public glbConfigFile As String
    Private sTableOwner As String = ""

    ''' <summary>
    ''' Reads glbConfigFile, lines Key=Value: ConnectionString= and, optional, TableOwner=. Creates
    ''' dbConn from the connection string when there is none yet; without a config file dbConn
    ''' stays Nothing.
    ''' </summary>
    Sub Connect()
        If glbConfigFile = "" OrElse Not File.Exists(glbConfigFile) Then Exit Sub
        Dim sConnection As String = ""
        sTableOwner = ""
        For Each myLine As String In File.ReadAllLines(glbConfigFile)
            Dim myPos As Integer = myLine.IndexOf("=")
            If myPos >= 0 Then
                Select Case myLine.Substring(0, myPos).Trim.ToLower
                    Case "connectionstring"
                        sConnection = myLine.Substring(myPos + 1).Trim
                    Case "tableowner"
                        sTableOwner = myLine.Substring(myPos + 1).Trim
                End Select
            End If
        Next
        If dbConn Is Nothing And sConnection <> "" Then dbConn = New OleDb.OleDbConnection(sConnection)
    End Sub

    ''' <summary>
    ''' The owner the config names for the tables, else "".
    ''' </summary>
    Function getTableOwner(ByVal TableName As String) As String
        Return sTableOwner
    End Function

    ''' <summary>
    ''' Decodes %XX sequences, so "a%20b.png" gives "a b.png".
    ''' </summary>
    Function URLDecode(ByVal s As String) As String
        Return Uri.UnescapeDataString(s)
    End Function

    Sub WriteToFile(ByVal FileName As String, ByVal Text As String, ByVal Append As Boolean)
        Using w As New StreamWriter(FileName, Append, System.Text.Encoding.UTF8)
            w.Write(Text)
        End Using
    End Sub

End Module
