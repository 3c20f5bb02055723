' Reads every row of the Varie table that is flagged for export and has a non-empty F_CODEXT, and
' turns each row into a NonCatalogPart. Column names come from NonCatalogPart.GetDatabaseFieldName
' applied to each property name. Values are read through the GetValue reader extension, so a NULL
' column leaves that property at its type's default.
Imports System.Data.OleDb

Public Class NonCatalogPartRepository : Inherits WincarRepository
    Public Sub New(archives_jet_OLEDB_DataSource As String)
        MyBase.New(archives_jet_OLEDB_DataSource, Nothing)
    End Sub

    Public Function GetAllExportingParts() As List(Of NonCatalogPart)
        Dim result As New List(Of NonCatalogPart)()

        Using conn = New OleDbConnection(Me.ArchivesConnectionString)
            conn.Open()

            ' The filter drops rows whose F_CODEXT is NULL as well as rows where it is an empty
            ' string.
            Using command = New OleDbCommand("SELECT * FROM Varie WHERE F_EXPORT = 1 AND (NOT F_CODEXT IS NULL AND F_CODEXT <> '')", conn)

                Using reader = command.ExecuteReader()
                    ' The HasRows check only skips the loop, so with no matching rows the method
                    ' still returns an empty list, never Nothing.
                    If reader.HasRows = True Then

                        While reader.Read()
                            Dim part As New NonCatalogPart()

                            ' NameOf keeps the lookup tied to the property, so renaming a property
                            ' still resolves its column; a column name missing from the result set
                            ' makes GetOrdinal throw and aborts the whole read.
                            part.Code = reader.GetValue(Of String)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Code)))
                            part.Currency = reader.GetValue(Of String)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Currency)))
                            part.Description = reader.GetValue(Of String)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Description)))
                            part.Price = reader.GetValue(Of Double)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Price)))
                            part.Time_sr = reader.GetValue(Of Double)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Time_sr)))
                            part.Time_la = reader.GetValue(Of Double)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Time_la)))
                            part.Time_ve = reader.GetValue(Of Double)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Time_ve)))
                            part.Time_me = reader.GetValue(Of Double)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Time_me)))
                            part.RevenueOffset = reader.GetValue(Of String)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.RevenueOffset)))
                            part.Damage = reader.GetValue(Of String)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Damage)))
                            part.LastUpdateDate = reader.GetValue(Of DateTime)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.LastUpdateDate)))
                            part.Guid = reader.GetValue(Of String)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Guid)))
                            part.VehicleType = reader.GetValue(Of Integer)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.VehicleType)))
                            ' CType converts the stored value by Visual Basic rules, so any
                            ' nonzero number becomes True.
                            part.Export = reader.GetValue(Of Boolean)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.Export)))
                            part.SigiCode = reader.GetValue(Of String)(NonCatalogPart.GetDatabaseFieldName(NameOf(part.SigiCode)))

                            result.Add(part)
                        End While
                    End If
                End Using
            End Using

        End Using

        Return result
    End Function

End Class
