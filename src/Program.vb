Option Compare Text
Imports System.Configuration
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

''' <summary>
''' A form that loads one till's stored receipt lines, limit, display messages and credit key
''' assignments into the controls, and on save replaces that stored row and sends the settings to
''' the tills. kasalarSicilNo must be filled before the form loads, because Load, save and send all
''' key their queries on its first element.
''' </summary>
Public Class Program

	''' <summary>
	''' Opened and closed inside each DT_data_Inter call, so it is never held open between calls.
	''' The "INTERKASA" entry must exist in the config file or the form cannot be constructed.
	''' </summary>
	Private InterConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("INTERKASA").ConnectionString)
	Private dbl As New dal

	''' <summary>
	''' Both lists are passed whole to ProgramDosyasiGonder, but only kasalarSicilNo(0) is used as
	''' the SICILNO key for reading and writing rows; an empty kasalarSicilNo makes Load throw.
	''' </summary>
	Public kasalar As New ArrayList
	Public kasalarSicilNo As New ArrayList

	''' <summary>
	''' tabloDoldur runs first so the grid already holds its 15 rows when the stored key assignments
	''' are written into them further down.
	''' </summary>
	Private Sub Program_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		tabloDoldur()


		Dim dtPosCihazlari As DataTable
        ' Single quotes in the register number are doubled so the value stays inside the SQL
        ' string literal; the result becomes the window title.
        Dim KasaAdi As String = dbl.Degerver("SELECT CONCAT(L.AD,' - ',K.DOSYA_YOLU) FROM MARKET_KASA_TERAZI K,LOKASYON L WHERE L.ID=K.TR_LOKASYON  AND K.DOSYA_YOLU='" & Replace(CStr(kasalarSicilNo(0)), "'", "''") & "'")
        Me.Text = KasaAdi

		' The lookup offers only active terminals of active banks; ID is the stored value and AD,
		' built as bank name and terminal name joined by "/", is the text shown in the grid.
		dtPosCihazlari = dbl.DT_data("SELECT P.ID,CONCAT(B.AD,'/',P.AD) AS AD,L.AD AS LOKASYON FROM BANKA B,BANKA_POS P,LOKASYON L WHERE B.ID=P.BANKA AND L.ID=P.LOKASYON AND P.AKTIF=1 AND B.AKTIF=1", "POS")
		POSCIHAZ.DataSource = dtPosCihazlari

		Dim yenikayit As Boolean = False

		Dim dtProgram As DataTable
		' When this till has no row yet, the whole table is read and its first row serves as a
		' template for the text fields; yenikayit then blocks copying the key assignments.
		dtProgram = dbl.DT_data("SELECT * FROM MARKET_INTER_WIN_PROGRAM WHERE SICILNO='" & Replace(CStr(kasalarSicilNo(0)), "'", "''") & "'", "MARKET_INTER_WIN_PROGRAM")
		If dtProgram.Rows.Count = 0 Then
			dtProgram = dbl.DT_data("SELECT * FROM MARKET_INTER_WIN_PROGRAM", "MARKET_INTER_WIN_PROGRAM")
			yenikayit = True
		End If
		' With an empty table the fields stay blank and the grid keeps only its fixed TUS names.
		If dtProgram.Rows.Count > 0 Then

			' Each column value is converted implicitly to String, so these columns must hold
			' text, not NULL, for the load to succeed.
			L1.Text = dtProgram.Rows(0).Item("L1")
			L2.Text = dtProgram.Rows(0).Item("L2")
			L3.Text = dtProgram.Rows(0).Item("L3")
			L4.Text = dtProgram.Rows(0).Item("L4")
			L5.Text = dtProgram.Rows(0).Item("L5")
			L6.Text = dtProgram.Rows(0).Item("L6")
			L7.Text = dtProgram.Rows(0).Item("L7")
			L8.Text = dtProgram.Rows(0).Item("L8")
			LIMIT.Text = dtProgram.Rows(0).Item("LIMIT")

			MESAJ1.Text = dtProgram.Rows(0).Item("KM1")
			MESAJ2.Text = dtProgram.Rows(0).Item("KM2")
			MESAJ3.Text = dtProgram.Rows(0).Item("KM3")
			MESAJ4.Text = dtProgram.Rows(0).Item("KM4")
			MESAJ5.Text = dtProgram.Rows(0).Item("KM5")
			MESAJ6.Text = dtProgram.Rows(0).Item("KM6")


			If yenikayit = False Then
				' Column K1..K15 maps to grid row index - 1, e.g. K3 goes to row 2 (KREDI3);
				' writing to the underlying DataRow updates the bound grid, and the lookup shows
				' the matching terminal name.
				For index = 1 To 15
					GridView1.GetDataRow(index - 1)("POS") = dtProgram.Rows(0).Item("K" & index)
				Next

			End If
		End If
	End Sub

	''' <summary>
	''' Builds the 15 fixed key rows in order KREDI1..KREDI15 with POS left empty; that order is
	''' what ties grid row n to the database columns K(n+1) and LK(n+1) on both load and save.
	''' </summary>
	Private Sub tabloDoldur()
        Dim dt As DataTable = New DataTable()

        dt.Columns.Add("TUS", GetType(String))
		dt.Columns.Add("POS", GetType(String))

        Dim row As DataRow = dt.NewRow()
        row("TUS") = "KREDI1"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI2"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI3"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI4"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI5"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI6"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI7"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI8"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI9"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI10"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI11"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI12"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI13"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI14"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("TUS") = "KREDI15"
        dt.Rows.Add(row)


        ' Binding replaces any earlier data source, so calling this again clears all key
        ' assignments.
        GridControl1.DataSource = dt
        
    End Sub


    ''' <summary>
    ''' Opens InterConnection, fills a DataSet table named after Tablo and returns it; any exception
    ''' returns Nothing instead, and the Finally block closes the connection in both cases.
    ''' </summary>
    Public Function DT_data_Inter(ByVal SQL As String, ByVal Tablo As String) As DataTable
        Try
            InterConnection.Open()
            Dim MYCOMMAND As SqlClient.SqlCommand
            Dim LOGOADAPTER As SqlClient.SqlDataAdapter
            Dim myCommandBuilder As SqlClient.SqlCommandBuilder
            MYCOMMAND = New SqlClient.SqlCommand(SQL, InterConnection)
            LOGOADAPTER = New SqlClient.SqlDataAdapter(MYCOMMAND)
            myCommandBuilder = New SqlClient.SqlCommandBuilder(LOGOADAPTER)
            Dim MYDATASET As New DataSet

            LOGOADAPTER.Fill(MYDATASET, Tablo)

            DT_data_Inter = MYDATASET.Tables(Tablo)


        Catch ex As Exception
            DT_data_Inter = Nothing
        Finally
            InterConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads every field, checks the limit, replaces this till's row inside one transaction, then
    ''' sends the file and closes the form only if nothing failed.
    ''' </summary>
    Private Sub KAYDET_Click(sender As Object, e As EventArgs) Handles KAYDET.Click
        Dim LOGO1 As String = L1.Text
        Dim LOGO2 As String = L2.Text
        Dim LOGO3 As String = L3.Text
        Dim LOGO4 As String = L4.Text
        Dim LOGO5 As String = L5.Text
        Dim LOGO6 As String = L6.Text
        Dim LOGO7 As String = L7.Text
        Dim LOGO8 As String = L8.Text
        Dim MESAJ1v As String = MESAJ1.Text
        Dim MESAJ2v As String = MESAJ2.Text
        Dim MESAJ3v As String = MESAJ3.Text
        Dim MESAJ4v As String = MESAJ4.Text
        Dim MESAJ5v As String = MESAJ5.Text
        Dim MESAJ6v As String = MESAJ6.Text

        Dim K1 As String = ""
        Dim K2 As String = ""
        Dim K3 As String = ""
        Dim K4 As String = ""
        Dim K5 As String = ""
        Dim K6 As String = ""
        Dim K7 As String = ""
        Dim K8 As String = ""
        Dim K9 As String = ""
        Dim K10 As String = ""
        Dim K11 As String = ""
        Dim K12 As String = ""
        Dim K13 As String = ""
        Dim K14 As String = ""
        Dim K15 As String = ""
		Dim LK1 As String = ""
		Dim LK2 As String = ""
		Dim LK3 As String = ""
		Dim LK4 As String = ""
		Dim LK5 As String = ""
		Dim LK6 As String = ""
		Dim LK7 As String = ""
		Dim LK8 As String = ""
		Dim LK9 As String = ""
		Dim LK10 As String = ""
		Dim LK11 As String = ""
		Dim LK12 As String = ""
		Dim LK13 As String = ""
		Dim LK14 As String = ""
		Dim LK15 As String = ""
		' K receives the terminal ID (the lookup's ValueMember) and LK its shown name; an
		' unassigned cell holds DBNull, the conversion to String throws, and the empty Catch
		' leaves both values as "".
		Try
			K1 = GridView1.GetRowCellValue(0, "POS")
			LK1 = GridView1.GetRowCellDisplayText(0, "POS")
		Catch ex As Exception
		End Try
		Try
			K2 = GridView1.GetRowCellValue(1, "POS")
			LK2 = GridView1.GetRowCellDisplayText(1, "POS")
		Catch ex As Exception
		End Try
		Try
			K3 = GridView1.GetRowCellValue(2, "POS")
			LK3 = GridView1.GetRowCellDisplayText(2, "POS")
		Catch ex As Exception
		End Try
		Try
			K4 = GridView1.GetRowCellValue(3, "POS")
			LK4 = GridView1.GetRowCellDisplayText(3, "POS")
		Catch ex As Exception
		End Try
		Try
			K5 = GridView1.GetRowCellValue(4, "POS")
			LK5 = GridView1.GetRowCellDisplayText(4, "POS")
		Catch ex As Exception
		End Try
		Try
			K6 = GridView1.GetRowCellValue(5, "POS")
			LK6 = GridView1.GetRowCellDisplayText(5, "POS")
		Catch ex As Exception
		End Try
		Try
			K7 = GridView1.GetRowCellValue(6, "POS")
			LK7 = GridView1.GetRowCellDisplayText(6, "POS")
		Catch ex As Exception
		End Try
		Try
			K8 = GridView1.GetRowCellValue(7, "POS")
			LK8 = GridView1.GetRowCellDisplayText(7, "POS")
		Catch ex As Exception
		End Try
		Try
			K9 = GridView1.GetRowCellValue(8, "POS")
			LK9 = GridView1.GetRowCellDisplayText(8, "POS")
		Catch ex As Exception
		End Try
		Try
			K10 = GridView1.GetRowCellValue(9, "POS")
			LK10 = GridView1.GetRowCellDisplayText(9, "POS")
		Catch ex As Exception
		End Try
		Try
			K11 = GridView1.GetRowCellValue(10, "POS")
			LK11 = GridView1.GetRowCellDisplayText(10, "POS")
		Catch ex As Exception
		End Try
		Try
			K12 = GridView1.GetRowCellValue(11, "POS")
			LK12 = GridView1.GetRowCellDisplayText(11, "POS")
		Catch ex As Exception
		End Try
		Try
			K13 = GridView1.GetRowCellValue(12, "POS")
			LK13 = GridView1.GetRowCellDisplayText(12, "POS")
		Catch ex As Exception
		End Try
		Try
			K14 = GridView1.GetRowCellValue(13, "POS")
			LK14 = GridView1.GetRowCellDisplayText(13, "POS")
		Catch ex As Exception
		End Try
		Try
			K15 = GridView1.GetRowCellValue(14, "POS")
			LK15 = GridView1.GetRowCellDisplayText(14, "POS")
		Catch ex As Exception
		End Try

		' An empty limit stops the save before any database work.
		If LIMIT.Text.Trim().Length = 0 Then
            MsgBox("LIMIT GIRILMEDI")
            Exit Sub
        End If
		' The text is converted implicitly to Integer, so non-numeric input throws here before the
		' connection opens; " 0250 " becomes 250.
		Dim LIMITv As Integer = LIMIT.Text.Trim()
		' Writes go through the "SQL" connection string, a separate entry from INTERKASA.
		Dim CONN As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("SQL").ConnectionString)


        CONN.Open()
        ' The delete and the insert share this transaction, so the till is left with exactly one
        ' row, either the old one or the new one.
        Dim tran As SqlClient.SqlTransaction = CONN.BeginTransaction

        Try
            Dim cmdd As New SqlClient.SqlCommand("DELETE FROM MARKET_INTER_WIN_PROGRAM WHERE SICILNO=@SICILNO", CONN, tran)
            cmdd.Parameters.AddWithValue("@SICILNO", kasalarSicilNo(0))
            cmdd.ExecuteNonQuery()


			Dim SQL As String = "INSERT INTO MARKET_INTER_WIN_PROGRAM(ID,SICILNO,LIMIT,L1,L2 ,L3 ,L4,L5,L6 ,L7,L8,L9,K1,K2,K3,K4,K5,K6,K7,K8,K9,K10,K11,K12,K13,K14,K15,LK1,LK2,LK3,LK4,LK5,LK6,LK7,LK8,LK9,LK10,LK11,LK12,LK13,LK14,LK15,KM1,KM2,KM3,KM4,KM5,KM6) VALUES(@ID,@SICILNO,@LIMIT,@L1,@L2 ,@L3 ,@L4,@L5,@L6 ,@L7,@L8,@L9,@K1,@K2,@K3,@K4,@K5,@K6,@K7,@K8,@K9,@K10,@K11,@K12,@K13,@K14,@K15,@LK1,@LK2,@LK3,@LK4,@LK5,@LK6,@LK7,@LK8,@LK9,@LK10,@LK11,@LK12,@LK13,@LK14,@LK15,@KM1,@KM2,@KM3,@KM4 ,@KM5,@KM6)"
			Dim cmd As New SqlCommand(SQL, CONN, tran)
			cmd.Parameters.AddWithValue("@ID", dbl.Degerver_SEQUNCES("MARKET_INTER_WIN_PROGRAM"))
			cmd.Parameters.AddWithValue("@SICILNO", kasalarSicilNo.Item(0))
			' Stores the parsed number as text, so "0250" is saved as "250".
			cmd.Parameters.AddWithValue("@LIMIT", CStr(LIMITv))
			cmd.Parameters.AddWithValue("@L1", LOGO1)
			cmd.Parameters.AddWithValue("@L2", LOGO2)
			cmd.Parameters.AddWithValue("@L3", LOGO3)
			cmd.Parameters.AddWithValue("@L4", LOGO4)
			cmd.Parameters.AddWithValue("@L5", LOGO5)
			cmd.Parameters.AddWithValue("@L6", LOGO6)
			cmd.Parameters.AddWithValue("@L7", LOGO7)
			cmd.Parameters.AddWithValue("@L8", LOGO8)
			' L9 is always written empty because the form has only eight header lines.
			cmd.Parameters.AddWithValue("@L9", "")

			cmd.Parameters.AddWithValue("@K1", K1)
			cmd.Parameters.AddWithValue("@K2", K2)
			cmd.Parameters.AddWithValue("@K3", K3)
			cmd.Parameters.AddWithValue("@K4", K4)
			cmd.Parameters.AddWithValue("@K5", K5)
			cmd.Parameters.AddWithValue("@K6", K6)
			cmd.Parameters.AddWithValue("@K7", K7)
			cmd.Parameters.AddWithValue("@K8", K8)
			cmd.Parameters.AddWithValue("@K9", K9)
			cmd.Parameters.AddWithValue("@K10", K10)
			cmd.Parameters.AddWithValue("@K11", K11)
			cmd.Parameters.AddWithValue("@K12", K12)
			cmd.Parameters.AddWithValue("@K13", K13)
			cmd.Parameters.AddWithValue("@K14", K14)
			cmd.Parameters.AddWithValue("@K15", K15)
			cmd.Parameters.AddWithValue("@LK1", LK1)
			cmd.Parameters.AddWithValue("@LK2", LK2)
			cmd.Parameters.AddWithValue("@LK3", LK3)
			cmd.Parameters.AddWithValue("@LK4", LK4)
			cmd.Parameters.AddWithValue("@LK5", LK5)
			cmd.Parameters.AddWithValue("@LK6", LK6)
			cmd.Parameters.AddWithValue("@LK7", LK7)
			cmd.Parameters.AddWithValue("@LK8", LK8)
			cmd.Parameters.AddWithValue("@LK9", LK9)
			cmd.Parameters.AddWithValue("@LK10", LK10)
			cmd.Parameters.AddWithValue("@LK11", LK11)
			cmd.Parameters.AddWithValue("@LK12", LK12)
			cmd.Parameters.AddWithValue("@LK13", LK13)
			cmd.Parameters.AddWithValue("@LK14", LK14)
			cmd.Parameters.AddWithValue("@LK15", LK15)

			' KM1..KM6 follow the on-screen order: two welcome, two farewell and two till-closed
			' messages.
			cmd.Parameters.AddWithValue("@KM1", MESAJ1v)
            cmd.Parameters.AddWithValue("@KM2", MESAJ2v)
            cmd.Parameters.AddWithValue("@KM3", MESAJ3v)
            cmd.Parameters.AddWithValue("@KM4", MESAJ4v)
            cmd.Parameters.AddWithValue("@KM5", MESAJ5v)
            cmd.Parameters.AddWithValue("@KM6", MESAJ6v)
            cmd.ExecuteNonQuery()


            ' The commit must come before gonder, because gonder rereads the saved row from the
            ' database through a new dal rather than using the values in memory.
            tran.Commit()
            gonder()
            Me.Close()
        Catch ex As Exception
            ' Undoes the delete as well, so a failed insert leaves the previous row in place; once
            ' committed (gonder failed) there is nothing left to undo.
            If tran.Connection IsNot Nothing Then tran.Rollback()
            MsgBox(ex.Message.ToString)
        Finally
            CONN.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Rereads the saved row for kasalarSicilNo(0), collects the names of the assigned credit keys
    ''' and passes them with both till lists to ProgramDosyasiGonder, showing its result string.
    ''' </summary>
    Private Sub gonder()

        Dim yeniliste As New Hashtable
		Dim yeniDal As New dal
		Dim dtProgram As DataTable = yeniDal.DT_data("SELECT * FROM MARKET_INTER_WIN_PROGRAM where SICILNO='" & Replace(CStr(kasalarSicilNo(0)), "'", "''") & "'", "MARKET_INTER_WIN_PROGRAM")

        Try
            If dtProgram.Rows.Count > 0 Then
                For index = 1 To 15
                    ' Only K values that are not empty count, so keys saved as "" are left out;
                    ' e.g. K4 = "15" adds entry 4 with the text of LK4 as its value.
                    If dtProgram.Rows(0).Item("K" & index).ToString.Length > 0 Then
						yeniliste.Add(index, dtProgram.Rows(0).Item("LK" & index))
					End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try

        Dim DosyaOlus As New DosyaOlustur

		Dim sonuc As String = DosyaOlus.ProgramDosyasiGonder("1", kasalarSicilNo, "1", yeniliste, kasalar)
        ' A result of "1" means success; any other string is shown to the user as the error.
        If sonuc = "1" Then
            MsgBox("İşlem tamamlandı.")
        Else
            MsgBox(sonuc)
        End If
    End Sub

End Class
