' Shared helpers that read a named connection string from the application configuration and toggle
' an OLE DB connection between open and closed.
Imports System.Data.OleDb
Imports System.Configuration

Public Class DataAccess

#Region "Core Infrastructure"
    Public Shared Function GetConnectionString(ByVal conName As String) As String
        Dim strConn As New String("")
        If Not String.IsNullOrEmpty(conName) Then
            strConn = ConfigurationManager.ConnectionStrings(conName).ConnectionString
        Else
            ' A null or empty name falls back to the CountyDB entry.
            strConn = ConfigurationManager.ConnectionStrings("CountyDB").ConnectionString
        End If
        Return strConn

    End Function

    Public Shared Sub HandleConnection(ByVal conn As OleDbConnection)
        Select Case conn.State
            Case ConnectionState.Open
                conn.Close()
            Case ConnectionState.Closed
                conn.Open()
            ' Any other state, such as Broken, is closed and then reopened.
            Case Else
                conn.Close()
                conn.Open()
        End Select
    End Sub

#End Region

End Class
