' Looks up an authority's name in the Enti table by its id. It returns Nothing for ids of 0 or
' less, when no row matches, or when the value is not a String, such as a database NULL.
Imports System.Data.OleDb

Public Class WincarAuthorityRepository : Inherits WincarRepository
    Public Sub New(impostaDat_jet_OLEDB_DataSource As String)
        MyBase.New(impostaDat_jet_OLEDB_DataSource, Nothing)
    End Sub

    Public Function GetAuthorityName(authorityId As Long) As String
        Dim result As String = Nothing

        If authorityId > 0 Then
            Using conn = New OleDbConnection(Me.ArchivesConnectionString)
                conn.Open()

                Using command = New OleDbCommand("SELECT F_ENT___ENTE FROM Enti WHERE F_ENT_____ID = @authorityId", conn)
                    command.Parameters.AddWithValue("@authorityId", authorityId)
                    result = TryCast(command.ExecuteScalar(), String)
                End Using
            End Using
        End If


        Return result

    End Function
End Class
