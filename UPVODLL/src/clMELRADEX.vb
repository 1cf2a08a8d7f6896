' Builds and maintains an index.csv listing of generated files. CreateInfoFile makes one entry
' from the plan's form type, spec code, start year and approval date. ReadFileIndexCSV loads the
' rows already on disk into lstInfoFiles, and WriteFileIndexCSV appends every entry in
' lstNewInfoFiles, so new entries must be added there before writing. Reading and writing use the
' same eight semicolon-separated columns in the same order.
Imports SOLBEFEN
Imports DRANOLOR
Imports DRANOLOR.classes
Public Class clMELRADEX
	Public RUP As CRUP
	''' <summary>
	''' Entries read from an existing index.csv; WriteFileIndexCSV never writes these back.
	''' </summary>
	Public lstInfoFiles As List(Of clIndexStructMELRADEX)
	Public lstNewInfoFiles As List(Of clIndexStructMELRADEX)
	Dim NPDTable As dsSOLBEFEN.НерабочиеПраздничныеДниDataTable
	Public Sub New(ByVal vRUP As CRUP)
		RUP = vRUP
		lstInfoFiles = New List(Of clIndexStructMELRADEX)
		lstNewInfoFiles = New List(Of clIndexStructMELRADEX)
		NPDTable = clsNPD.FillData(Constants.OfflineDB)
	End Sub
	Public Function CreateInfoFile(ByVal vFileName As String, Optional ByVal type As Integer = 0) As clIndexStructMELRADEX
		Dim qualif As String = ""
		Dim dateString As Date = Now
		' Only the first approval row is examined, because both success and an exception leave the
		' loop; if no date is found, the current time stays.
		For Each approveRow1 As ApproveRow In RUP.Title.GetApprove(0)
			Try
				If approveRow1.ApproveChangeDate(0) IsNot Nothing Then
					dateString = approveRow1.ApproveChangeDate(0)
				ElseIf approveRow1(0) IsNot Nothing Then
					dateString = approveRow1(0)
				End If
				Exit For
			Catch ex As Exception
				Exit For
			End Try
		Next approveRow1

		' Form types 1, 3 and 2 get their qualifier strings; any other value leaves qualif empty.
		Select Case RUP.FormType
			Case 1
				qualif = "о"
			Case 3
				qualif = "оз"
			Case 2
				qualif = "з"
		End Select
		' A type of 0 selects the curriculum title and any other value the calendar schedule
		' title; the date is always rendered as dd.MM.yyyy, whatever the user's culture.
		Return New clIndexStructMELRADEX(RUP.FormType, vFileName, RUP.Title.SpecCode, qualif, GetValueIsDBNull(RUP.MyPlanRow("ГодНачалаПодготовки")), "", If(type = 0, "Учебный план (прием на обучение " & GetValueIsDBNull(RUP.MyPlanRow("ГодНачалаПодготовки")) & " г.)", "Календарный учебный график (прием на обучение " & GetValueIsDBNull(RUP.MyPlanRow("ГодНачалаПодготовки")) & " г.)"), dateString.ToString("dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture))
	End Function
	Public Sub ReadFileIndexCSV(ByVal vPathFile As String)
		If IO.File.Exists(IO.Path.Combine(vPathFile, "index.csv")) Then
			Dim lines() As String = System.IO.File.ReadAllLines(IO.Path.Combine(vPathFile, "index.csv"), System.Text.Encoding.UTF8)
			If lines.Length > 1 Then
				For i As Integer = 1 To lines.Length - 1
					If lines(i).Length Then
						Dim separate() As String = Split(lines(i), ";")
						' Columns 0 and 4 go through CInt and column 7 through CDate, so a row
						' with fewer than eight fields or a malformed value throws.
						Dim cInfoFile As New clIndexStructMELRADEX(CInt(separate(0)), separate(1), separate(2), separate(3), CInt(separate(4)), separate(5), separate(6), CDate(separate(7)))
						lstInfoFiles.Add(cInfoFile)
					End If
				Next
			End If
		End If
	End Sub
	Public Sub WriteFileIndexCSV(ByVal vPathFile As String)
		Dim lines As New List(Of String), fields As String = ""
		' The header is added only for a new file, because AppendAllLines appends to an existing
		' one.
		If Not IO.File.Exists(IO.Path.Combine(vPathFile, "index.csv")) Then
			fields = String.Join(";", "сортировка", "файл", "код", "формы_обучения", "год", "категории", "название", "дата_подписи")
			lines.Add(fields)
		End If
		For Each infoFile As clIndexStructMELRADEX In lstNewInfoFiles
			fields = String.Join(";", infoFile.index, infoFile.fileName, infoFile.code, infoFile.typeForm, infoFile.beginYear, infoFile.category, infoFile.name, infoFile.dateSave)
			lines.Add(fields)
		Next
		If lines.Count > 0 Then System.IO.File.AppendAllLines(IO.Path.Combine(vPathFile, "index.csv"), lines)
	End Sub
End Class
