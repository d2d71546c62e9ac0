Imports MySql.Data.MySqlClient

Namespace Global

    ''' <summary>
    ''' The register database as the whole program shares it: one connection string, reads into
    ''' tables, actions, and the Lithuanian letters that the register stores as Latin-1 text.
    ''' </summary>
    Public Class DBStorage

        Public Shared ConnectionString As String

        ''' <summary>
        ''' Letters as the register stores them (Windows-1257 bytes read as Latin-1) and, at the
        ''' same position, the real letters; the same pairs as Form1.charc.
        ''' </summary>
        Private Const StoredLetters As String = "ÐðÈèËëÛûÆæÞþØøÁáÀà"
        Private Const RealLetters As String = "ŠšČčĖėŪūĘęŽžŲųĮįĄą"

        Public Shared Function ReadData(SQL As String, TableName As String) As DataTable
            Dim Result As New DataTable(TableName)
            Using Adapter As New MySqlDataAdapter(SQL, ConnectionString)
                Adapter.Fill(Result)
            End Using
            Return Result
        End Function

        ''' <summary>
        ''' Runs a statement and returns the number of rows it changed.
        ''' </summary>
        Public Shared Function ExecuteAction(SQL As String) As Integer
            Using cn As New MySqlConnection(ConnectionString)
                Using cmd As New MySqlCommand(SQL, cn)
                    cn.Open()
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function

        ''' <summary>
        ''' The reverse of Form1.charc: real letters become the form the register stores, so that
        ''' typed text can be compared with stored text.
        ''' </summary>
        Public Shared Function RCharc(Text As String) As String
            Return Replace(Text, RealLetters, StoredLetters)
        End Function

        ''' <summary>
        ''' Turns the named columns' stored text into real letters, or real letters into the stored
        ''' form when ToStored is set. With AcceptChanges the rows stay unchanged in RowState, so
        ''' that only later edits count as modified.
        ''' </summary>
        Public Shared Sub CorrectData(Table As DataTable, ColumnNames As List(Of String), ToStored As Boolean, AcceptChanges As Boolean)
            For Each Row As DataRow In Table.Rows
                For Each Name As String In ColumnNames
                    If Not Row.IsNull(Name) Then
                        Row(Name) = If(ToStored, RCharc(Row(Name).ToString()), Replace(Row(Name).ToString(), StoredLetters, RealLetters))
                    End If
                Next
            Next
            If AcceptChanges Then
                Table.AcceptChanges()
            End If
        End Sub

        Private Shared Function Replace(Text As String, FromLetters As String, ToLetters As String) As String
            For i As Integer = 0 To FromLetters.Length - 1
                Text = Text.Replace(FromLetters(i), ToLetters(i))
            Next
            Return Text
        End Function
    End Class
End Namespace
