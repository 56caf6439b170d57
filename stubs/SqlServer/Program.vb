' Stand-in for SQL Server: listens on 127.0.0.1:1433, speaks the part of TDS that SqlClient uses
' for a login and SQL batches, and runs each batch on SQLite, which holds northwind.sql.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Microsoft.Data.Sqlite

Module Program

	ReadOnly Db As New SqliteConnection("Data Source=:memory:")

	Sub Main()
		Db.Open()
		Dim load As New SqliteCommand(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "northwind.sql")), Db)
		load.ExecuteNonQuery()
		Dim listener As New TcpListener(IPAddress.Loopback, 1433)
		listener.Start()
		Do
			Dim client = listener.AcceptTcpClient()
			Call New Thread(Sub() Serve(client)).Start()
		Loop
	End Sub

	' Answers each message of one connection until the client closes it.
	Sub Serve(ByVal client As TcpClient)
		Using client
			Dim s = client.GetStream()
			Try
				Do
					Dim type As Integer, message = Receive(s, type)
					Select Case type
						Case &H12 ' PRELOGIN: version, and encryption not supported
							Send(s, New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, 255, 16, 0, 0, 0, 0, 0, 2})
						Case &H10 ' LOGIN7
							Send(s, Login())
						Case 1 ' SQL batch: ALL_HEADERS, then the query text
							Dim skip = BitConverter.ToInt32(message, 0)
							Send(s, Batch(Encoding.Unicode.GetString(message, skip, message.Length - skip)))
					End Select
				Loop
			Catch ex As IOException
			End Try
		End Using
	End Sub

	' Reads the packets of one message and returns their payload.
	Function Receive(ByVal s As Stream, ByRef type As Integer) As Byte()
		Dim payload As New MemoryStream, header(7) As Byte
		Do
			s.ReadExactly(header)
			type = header(0)
			Dim data(header(2) * 256 + header(3) - 9) As Byte
			s.ReadExactly(data)
			payload.Write(data)
		Loop Until (header(1) And 1) = 1
		Return payload.ToArray()
	End Function

	' Writes a reply in packets of at most 4,096 bytes; the last one is marked.
	Sub Send(ByVal s As Stream, ByVal payload As Byte())
		Dim sent = 0, last = 0
		Do
			Dim size = Math.Min(4088, payload.Length - sent)
			last = If(sent + size = payload.Length, 1, 0)
			s.Write(New Byte() {4, last, (size + 8) >> 8, (size + 8) And 255, 0, 0, 1, 0})
			s.Write(payload, sent, size)
			sent += size
		Loop Until last = 1
	End Sub

	Function Login() As Byte()
		Dim m As New MemoryStream, w As New BinaryWriter(m)
		w.Write(CByte(&HAD))
		Const Name = "SqlServer"
		w.Write(CUShort(1 + 4 + 1 + 2 * Name.Length + 4))
		w.Write(New Byte() {1, &H74, 0, 0, 4})
		Text(w, Name, False)
		w.Write(New Byte() {16, 0, 0, 0})
		Done(w, 0, 0)
		Return m.ToArray()
	End Function

	' Runs the query on SQLite: its columns and rows, or SQLite's error message.
	Function Batch(ByVal query As String) As Byte()
		Dim m As New MemoryStream, w As New BinaryWriter(m)
		Try
			SyncLock Db
				Using r = New SqliteCommand(query, Db).ExecuteReader()
					Dim count = 0, isInteger(r.FieldCount - 1) As Boolean
					w.Write(CByte(&H81))
					w.Write(CUShort(r.FieldCount))
					For i = 0 To r.FieldCount - 1
						isInteger(i) = r.GetFieldType(i) Is GetType(Long)
						w.Write(0)
						w.Write(CUShort(1))
						w.Write(If(isInteger(i), New Byte() {&H26, 8}, New Byte() {&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34}))
						Text(w, r.GetName(i), False)
					Next
					While r.Read()
						count += 1
						w.Write(CByte(&HD1))
						For i = 0 To r.FieldCount - 1
							If r.IsDBNull(i) Then
								w.Write(If(isInteger(i), New Byte() {0}, New Byte() {255, 255}))
							ElseIf isInteger(i) Then
								w.Write(CByte(8))
								w.Write(r.GetInt64(i))
							Else
								Dim value = Encoding.Unicode.GetBytes(r.GetString(i))
								w.Write(CUShort(value.Length))
								w.Write(value)
							End If
						Next
					End While
					Done(w, &H10, count)
				End Using
			End SyncLock
		Catch ex As SqliteException
			m.SetLength(0)
			w.Write(CByte(&HAA))
			w.Write(CUShort(4 + 1 + 1 + 2 + 2 * ex.Message.Length + 1 + 1 + 4))
			w.Write(50000)
			w.Write(New Byte() {1, 16})
			Text(w, ex.Message, True)
			w.Write(New Byte() {0, 0})
			w.Write(0)
			Done(w, 2, 0)
		End Try
		Return m.ToArray()
	End Function

	' A string with its length in characters, as one byte or, when wide, two.
	Sub Text(ByVal w As BinaryWriter, ByVal value As String, ByVal wide As Boolean)
		If wide Then w.Write(CUShort(value.Length)) Else w.Write(CByte(value.Length))
		w.Write(Encoding.Unicode.GetBytes(value))
	End Sub

	Sub Done(ByVal w As BinaryWriter, ByVal status As Integer, ByVal rows As Long)
		w.Write(CByte(&HFD))
		w.Write(CUShort(status))
		w.Write(CUShort(0))
		w.Write(rows)
	End Sub

End Module
