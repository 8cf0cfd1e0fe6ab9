' Stand-in for System.Data.OleDb with the Jet 4.0 provider, which exists only on Windows. Only the
' members that the program calls. Fill reads the table named in "Select * from [Table]" from the .mdb
' file named by the connection string's data source, through mdbtools' mdb-export.
Imports System.Globalization

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String = ""

        ' The file named by "data source=" in the connection string.
        Friend ReadOnly Property TepMdb As String
            Get
                For Each phan In ConnectionString.Split(";"c)
                    Dim i = phan.IndexOf("="c)
                    If i > 0 AndAlso String.Equals(phan.Substring(0, i).Trim(), "data source", StringComparison.OrdinalIgnoreCase) Then
                        Return phan.Substring(i + 1).Trim()
                    End If
                Next
                Return ""
            End Get
        End Property

        Public Sub Open()
            If Not IO.File.Exists(TepMdb) Then Throw New IO.FileNotFoundException("Could not find file '" & TepMdb & "'.", TepMdb)
        End Sub

        ' mdb-export holds nothing open between calls, so there is nothing to release.
        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Lenh As String
        Private ReadOnly KetNoi As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Lenh = selectCommandText
            KetNoi = selectConnection
        End Sub

        ' Adds the table as srcTable to dataSet: the file's column names and order, quoted text as
        ' String, plain numbers as Double, empty values as DBNull.
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim tenBang = Lenh.Substring(Lenh.IndexOf("["c) + 1)
            tenBang = tenBang.Substring(0, tenBang.IndexOf("]"c))
            KetNoi.Open()

            Dim lenhXuat As New ProcessStartInfo("mdb-export", """" & KetNoi.TepMdb & """ """ & tenBang & """")
            lenhXuat.UseShellExecute = False
            lenhXuat.RedirectStandardOutput = True
            lenhXuat.RedirectStandardError = True
            lenhXuat.StandardOutputEncoding = Text.Encoding.UTF8
            Dim xuat = Process.Start(lenhXuat)
            Dim noiDung = xuat.StandardOutput.ReadToEnd()
            xuat.StandardError.ReadToEnd()
            xuat.WaitForExit()
            If xuat.ExitCode <> 0 Then
                Throw New InvalidOperationException("The Microsoft Jet database engine cannot find the input table or query '" & tenBang & "'. Make sure it exists and that its name is spelled correctly.")
            End If

            Dim dong = Doc_Csv(noiDung)
            Dim bang = dataSet.Tables.Add(srcTable)
            For j = 0 To dong(0).Count - 1
                Dim cot = j
                Dim laSo = dong.Skip(1).All(Function(r) Not r(cot).Value)
                bang.Columns.Add(dong(0)(cot).Key, If(laSo, GetType(Double), GetType(String)))
            Next
            For Each r In dong.Skip(1)
                Dim hang = bang.NewRow()
                For j = 0 To bang.Columns.Count - 1
                    If r(j).Value Then
                        hang(j) = r(j).Key
                    ElseIf r(j).Key <> "" Then
                        hang(j) = Double.Parse(r(j).Key, CultureInfo.InvariantCulture)
                    End If
                Next
                bang.Rows.Add(hang)
            Next
            Return bang.Rows.Count
        End Function

        ' mdb-export's CSV: a header line, then a line a row; text in double quotes, with a quote
        ' inside doubled. Each field is its text and whether it was quoted.
        Private Shared Function Doc_Csv(ByVal noiDung As String) As List(Of List(Of KeyValuePair(Of String, Boolean)))
            Dim dong As New List(Of List(Of KeyValuePair(Of String, Boolean)))
            Dim truong As New List(Of KeyValuePair(Of String, Boolean))
            Dim chu As New Text.StringBuilder
            Dim coNhay = False, trongNhay = False
            For i = 0 To noiDung.Length - 1
                Dim c = noiDung(i)
                If trongNhay Then
                    If c <> """"c Then
                        chu.Append(c)
                    ElseIf i + 1 < noiDung.Length AndAlso noiDung(i + 1) = """"c Then
                        chu.Append(c)
                        i += 1
                    Else
                        trongNhay = False
                    End If
                ElseIf c = """"c Then
                    trongNhay = True
                    coNhay = True
                ElseIf c = ","c OrElse c = vbLf Then
                    truong.Add(New KeyValuePair(Of String, Boolean)(chu.ToString(), coNhay))
                    chu.Clear()
                    coNhay = False
                    If c = vbLf Then
                        dong.Add(truong)
                        truong = New List(Of KeyValuePair(Of String, Boolean))
                    End If
                ElseIf c <> vbCr Then
                    chu.Append(c)
                End If
            Next
            Return dong
        End Function
    End Class
End Namespace
