/*
 * Imports teachers from an Excel workbook: choosing a file loads two sheets through PrepImpExp
 * into the static tables dtPreps and dtPrepsDPO, which are bound to two grids with check-box row
 * selection. The import button writes the checked rows over one SQL connection. A teacher found by
 * name and birth date gets experience, e-mail and gender updated, and related records are written
 * only when absent or different; an unknown teacher is inserted together with those records
 * directly. Training rows attach only to teachers that already exist. Data.PrepID carries the
 * current teacher's key between statements; per-row exceptions show a message box, and other
 * problems collect in importLog.
 */
namespace PrepsAdding
{
	using Microsoft.Win32;
	using System;
	using System.ComponentModel;
	using System.Data;
	using System.Diagnostics;
	using System.Drawing;
	using System.Globalization;
	using System.Security.Cryptography;
	using System.Text;
	using System.Windows.Forms;
	using DevExpress.Utils;
	using DevExpress.XtraGrid;
	using DevExpress.XtraGrid.Columns;
	using DevExpress.XtraGrid.Views.Base;
	using DevExpress.XtraGrid.Views.Grid;
	using System.Collections.Generic;
	using System.Data.SqlClient;
	using PrepsAdding.Properties;

	public class PrepFromExcel : Form
	{
		/// <summary>
		/// Static, so the last chosen path and both loaded sheets are shared by every instance of
		/// the form; the import also reads dtPreps to learn which optional columns the sheet has.
		/// </summary>
		public static string sPath;
		public static DataTable dtPreps;
		public static DataTable dtPrepsDPO;

		private IContainer components;
		private GridControl gridControlPreps;
		private GridView gridViewPreps;
		private GridColumn gridColumnFIO;
		private GridColumn gridColumnF;
		private GridColumn gridColumnI;
		private GridColumn gridColumnO;
		private GridColumn gridColumnGenExp;
		private GridColumn gridColumnPrepExp;
		private GridColumn gridColumnQual;
		private GridColumn gridColumnSpec;
		private GridColumn gridColumnPost;
		private GridColumn gridColumnYearQual;
		private GridColumn gridColumnProg;
		private GridColumn gridColumnPlace;
		private GridColumn gridColumnFormProg;
		private GridColumn gridColumnNameOrg;
		private GridColumn gridColumnDocInfo;
		private GridColumn gridColumnStepen;
		private GridColumn gridColumnZvanie;
		private GridColumn gridColumnKodKaf;
		private GridColumn gridColumnSovm;
		private GridColumn gridColumnTeachYear;
		private GridColumn gridColumnStavka;
		private GridColumn gridColumnSciExp;
		private Button buttonImport;
		private Button buttonDirectory;
		private OpenFileDialog openFileWPreps;
		private ProgressBar progressBarAdding;
		private GridColumn gridColumnBirth;
		private GridColumn gridColumnObr;
		private GridColumn gridColumnExtraEdu;
		private Button buttonManual;
		private GridColumn gridColumn1;
		private GridColumn gridColumn2;
		private SplitContainer splitContainer1;
		private GridControl gridControlEDU;
		private GridView gridViewEDU;
		private GridColumn gridColumn3;
		private GridColumn gridColumn4;
		private GridColumn gridColumn5;
		private GridColumn gridColumn6;
		private GridColumn gridColumn7;
		private GridColumn gridColumn8;
		private GridColumn gridColumn9;
		private GridColumn gridColumn10;
		private GridColumn gridColumn11;
		private GridColumn gridColumn12;
		private GridColumn gridColumn13;
		private Label label1;
		private Label label2;
		private GridColumn gridColumnEdStDate;
		private GridColumn gridColumnEdStNum;
		private GridColumn gridColumnEdRDate;
		private GridColumn gridColumnEdRNum;
		private GridColumn gridColumnOrg;
		private GridColumn gridColumnEdDate;
		private GridColumn gridColumnEdNum;
		private GridColumn gridColumn14;
		private GridColumn gridColumn17;
		private GridColumn gridColumn16;
		private GridColumn gridColumn15;
		private GridColumn gridColumn18;
		private GridColumn gridColumnGender;

		public PrepFromExcel()
		{
			this.InitializeComponent();
			// Replaces the title set in InitializeComponent with one naming the server and
			// database held in Data.
			this.Text = "Импорт преподавателей из Ecxel. Подключение: " + Data.server + " " + Data.dataBase;
		}

		private void buttonDirectory_Click(object sender, EventArgs e)
		{
			try
			{
				// Both sheets are read from the same path. If either load or a row deletion
				// throws, the message is shown and the grids keep their previous data source,
				// since binding happens last.
				openFileWPreps.ShowDialog();
				sPath = openFileWPreps.FileName;
				dtPreps = PrepImpExp.LoadEDUFromExcel(sPath);
				dtPrepsDPO = PrepImpExp.LoadDPOFromExcel(sPath);
				dtPreps.Rows[0].Delete(); // из-за того, что на 2-м листе Excel-файла есть заголовок, который не является заголовком 1-го столбца
				// Delete takes the first row out of the default view the grids bind to; an empty
				// sheet makes Rows[0] throw, which lands in the catch.
				dtPrepsDPO.Rows[0].Delete();
				gridControlPreps.DataSource = dtPreps;
				gridControlEDU.DataSource = dtPrepsDPO;
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
			}
		}

		private void buttonImport_Click(object sender, EventArgs e)
		{
			// One connection is opened for the whole import, and comm is reused with its
			// CommandText replaced before each execution; lookups go through BaseConn.LoadTable
			// instead.
			SqlConnection conn = new SqlConnection(BaseConn.ConnectionString());
			SqlCommand comm = new SqlCommand();
			comm.Connection = conn;
			conn.Open();
			// Holds the result of the latest existence check; each LoadTable call assigns a new
			// table, so Clear only empties the one about to be replaced.
			DataTable dtFound = new DataTable();
			// With CheckBoxRowSelect, the selected rows are those whose box is checked; the arrays
			// hold row handles for GetRowCellValue.
			int[] rows = gridViewPreps.GetSelectedRows();
			int[] rows1 = gridViewEDU.GetSelectedRows();
			// The range is the total of checked rows in both grids: 3 teachers and 2 training rows
			// give Maximum 5.
			progressBarAdding.Minimum = 0;
			progressBarAdding.Maximum = rows.Length + rows1.Length;
			progressBarAdding.Value = 0;
			// Stays null until a message is appended, since string += treats null as empty; the
			// final log box appears only when it is non-null.
			string importLog = null;
			for (int i = 0; i < rows.Length; i++)
			{
				try
				{
					// Rows with a blank surname are skipped entirely; a DBNull cell converts to an
					// empty string here.
					if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Фамилия").ToString().Trim()))
					{
						string sSurname = gridViewPreps.GetRowCellValue(rows[i], "Фамилия").ToString().Trim();
						string sName = gridViewPreps.GetRowCellValue(rows[i], "Имя").ToString().Trim();
						string sPatronymic = gridViewPreps.GetRowCellValue(rows[i], "Отчество").ToString().Trim();
						// Gender defaults to male (1). It becomes 0 only when the sheet has a Пол
						// column and the trimmed, lower-cased value is non-empty and not
						// "мужской".
						int sMale = 1;
						DateTime sDateOfBirth = Convert.ToDateTime(gridViewPreps.GetRowCellValue(rows[i], "ДатаРождения"));
						// The lookup compares this dd.MM.yyyy text with ДатаРождения converted by
						// SQL style 104, which is the same day.month.year form, for example
						// 05.03.1970 on both sides.
						string sDOB = sDateOfBirth.ToString("dd.MM.yyyy");
						string sMail = "NULL";
						sDOB = sDOB.Trim();
						// A teacher is identified by surname, name, patronymic and birth date
						// together; EscapeSql doubles the quotes before the values go into the
						// LIKE patterns.
						string selCom = "SELECT Код FROM dbo.Преподаватели WHERE(Фамилия LIKE '" + EscapeSql(sSurname) + "') AND(Имя LIKE '" + EscapeSql(sName) + "') AND(Отчество LIKE '" + EscapeSql(sPatronymic) + "') AND(CONVERT(varchar(max), ДатаРождения, 104) like '%" + sDOB + "%')";
						DataTable dtPrepID = BaseConn.LoadTable(selCom);
						if (dtPrepID.Rows.Count != 0)
						{
							// When several teachers match, Код comes from the last returned row,
							// and Data.PrepID then keys every statement for this row.
							Data.PrepID = Convert.ToInt32(dtPrepID.Rows[dtPrepID.Rows.Count - 1]["Код"]);
							if (dtPreps.Columns.IndexOf("Пол") != -1)
							{
								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Пол").ToString().Trim()))
								{
									if (gridViewPreps.GetRowCellValue(rows[i], "Пол").ToString().Trim().ToLower() == "мужской")
									{
										sMale = 1;
									}
									else
									{
										sMale = 0;
									}
								}
								else
								{
									sMale = 1;
								}
							}

							// A blank experience value is replaced by the text "лет мес." before
							// it is passed to PrepImpExp.SetExp.
							string genExp;
							if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Стаж общий").ToString().Trim()))
							{
								genExp = gridViewPreps.GetRowCellValue(rows[i], "Стаж общий").ToString();
							}
							else
							{
								genExp = "лет мес.";
							}

							string prepExp;
							if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Стаж научно-педагогический").ToString().Trim()))
							{
								prepExp = gridViewPreps.GetRowCellValue(rows[i], "Стаж научно-педагогический").ToString();
							}
							else
							{
								prepExp = "лет мес.";
							}

							// In this branch sMail becomes a SET-clause fragment ", EMail =
							// '...'", or stays empty when the sheet has no E-Mail column.
							if (dtPreps.Columns.IndexOf("E-Mail") != -1)
							{
								sMail = ", EMail = '" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "E-Mail").ToString().Trim()) + "' ";
							}
							else
							{
								sMail = string.Empty;
							}
							// SetExp returns an array of strings placed straight into the SQL.
							// This update takes element 1 of the general experience and element 2
							// of the pedagogical experience, while the insert for new teachers
							// takes element 0 of each. The WHERE repeats the lookup criteria, so
							// every matching row is updated, and ПолМуж is set only when the sheet
							// has a Пол column.
							selCom = "UPDATE       Преподаватели SET " + PrepImpExp.SetExp(genExp)[1] + ", " + PrepImpExp.SetExp(prepExp)[2] + sMail + (dtPreps.Columns.IndexOf("Пол") != -1 ? ", ПолМуж = " + sMale : "") + " WHERE(Фамилия LIKE '" + EscapeSql(sSurname) + "') AND(Имя LIKE '" + EscapeSql(sName) + "') AND(Отчество LIKE '" + EscapeSql(sPatronymic) + "') AND(CONVERT(varchar(max), ДатаРождения, 104) like '%" + sDOB.Replace('T', ' ') + "%') ";
							comm.CommandText = selCom;
							comm.ExecuteNonQuery();

							// Department membership counts as present when a row exists for this
							// teacher, the academic year Data.sYear and the employment condition
							// from PrepImpExp.Condition; in that case no department row is added.
							selCom = "SELECT КодПреподавателя FROM dbo.ПреподавателиКафедры WHERE(КодПреподавателя = '" + Data.PrepID + "') AND (УчебныйГод = '" + Data.sYear + "') AND (Совместительство = '" + PrepImpExp.Condition(gridViewPreps.GetRowCellValue(rows[i], "Условия привлечения").ToString().Trim()) + "')";
							dtFound.Clear();
							dtFound = BaseConn.LoadTable(selCom);
							if (dtFound.Rows.Count == 0)
							{
								string post;
								// A post that PrepImpExp.GetPost cannot resolve has Id -1 and is
								// written as NULL; p also supplies Norm for the rate calculation
								// below.
								Post p = PrepImpExp.GetPost(gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim());
								int PostID = PrepImpExp.GetPost(gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim()).Id;
								if (PostID == -1)
								{
									post = "NULL";
								}
								else
								{
									post = "'" + PostID + "'";
								}
								// An empty result from PrepImpExp.Department means the department
								// was not found, so the row gets a log entry instead of an insert.
								if (!string.IsNullOrEmpty(PrepImpExp.Department(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim())))
								{
									string rate = string.Empty;
									int res = 0;
									// An empty Ставок becomes NULL with РазрядЕТС 0. Otherwise
									// SqlNumber gives the SQL literal, so "0,5" becomes 0.5, and
									// РазрядЕТС is the rate times Norm rounded by Convert.ToInt32:
									// 0.5 with a Norm of 900 gives 450. float.TryParse reads the
									// raw text with the current culture and leaves 0 when it
									// fails.
									if (string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Ставок").ToString().Trim()))
									{
										rate = "NULL";
									}
									else
									{
										rate = SqlNumber(gridViewPreps.GetRowCellValue(rows[i], "Ставок").ToString().Replace(',', '.').Trim() ?? "");
										float d = 0;
										float.TryParse(gridViewPreps.GetRowCellValue(rows[i], "Ставок").ToString(), out d);
										res = Convert.ToInt32(d * p.Norm);
									}

									selCom = "INSERT INTO ПреподавателиКафедры (КодПреподавателя, КодКафедры, Совместительство, УчебныйГод, Ставок, КодДолжности, РазрядЕТС) VALUES('" + Data.PrepID + "', '" + PrepImpExp.Department(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim()) + "', '" + PrepImpExp.Condition(gridViewPreps.GetRowCellValue(rows[i], "Условия привлечения").ToString().Trim()) + "', '" + Data.sYear + "', " + rate + ", " + post + ", " + res + ")";
									comm.CommandText = selCom;
									comm.ExecuteNonQuery();

								}
								else
								{
									importLog += "Преподаватель " + sSurname + " " + sName + " " + sPatronymic + " не был(-а) добавлен(-а) на кафедру " + gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim() + ", т.к. такая кафедра не была найдена в базе данных.\r\n\r\n";
								}
							}
							// A degree is added only when the sheet has the column, the value is
							// non-empty and the teacher has no row with the same
							// PrepImpExp.EdStepId code. Dates are written as yyyy-MM-ddTHH:mm:ss,
							// which SQL Server reads the same under any language setting, and
							// blanks become NULL.
							if (dtPreps.Columns.IndexOf("Ученая степень") != -1)
							{
								string prepSD = gridViewPreps.GetRowCellValue(rows[i], "Ученая степень").ToString().Trim();
								if (!string.IsNullOrEmpty(prepSD))
								{
									string SDDate = string.Empty;
									if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчСтДата").ToString().Trim()))
									{
										SDDate = Convert.ToDateTime(gridViewPreps.GetRowCellValue(rows[i], "УчСтДата")).ToString("yyyy-MM-ddTHH:mm:ss").Trim();
									}
									string SDdate = String.IsNullOrEmpty(SDDate.Trim()) ? "NULL" : "'" + SDDate.Trim() + "'";
									string SDNum = string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчСтНомерДокумента").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "УчСтНомерДокумента").ToString().Trim()) + "'";

									selCom = "SELECT КодПреподавателя, КодСтепени FROM НагрузкаПреподУченаяСтепень WHERE КодПреподавателя = '" + Data.PrepID + "' AND КодСтепени = '" + PrepImpExp.EdStepId(prepSD) + "'";
									dtFound.Clear();
									dtFound = BaseConn.LoadTable(selCom);
									if (dtFound.Rows.Count == 0)
									{

										selCom = "INSERT INTO НагрузкаПреподУченаяСтепень (КодПреподавателя, КодСтепени, Дата, НомерДокумента) VALUES('" + Data.PrepID + "', '" + PrepImpExp.EdStepId(prepSD) + "', " + SDdate + ", " + SDNum + ")";
										comm.CommandText = selCom;
										comm.ExecuteNonQuery();
									}
								}
							}
							// Academic rank follows the same pattern, keyed by
							// PrepImpExp.EdRankId, with the document number stored in the Номер
							// column.
							if (dtPreps.Columns.IndexOf("Ученое звание") != -1)
							{
								string prepSB = gridViewPreps.GetRowCellValue(rows[i], "Ученое звание").ToString().Trim();
								if (!string.IsNullOrEmpty(prepSB))
								{
									string SBDate = string.Empty;
									if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчЗвДата").ToString().Trim()))
									{
										SBDate = Convert.ToDateTime(gridViewPreps.GetRowCellValue(rows[i], "УчЗвДата")).ToString("yyyy-MM-ddTHH:mm:ss").Trim();
									}
									string SBdate = String.IsNullOrEmpty(SBDate.Trim()) ? "NULL" : "'" + SBDate.Trim() + "'";
									string SBNum = string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчЗвНомерДокумента").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "УчЗвНомерДокумента").ToString().Trim()) + "'";

									selCom = "SELECT КодПреподавателя, КодЗвания FROM НагрузкаПреподУченоеЗвание WHERE КодПреподавателя = '" + Data.PrepID + "' AND КодЗвания = '" + PrepImpExp.EdRankId(prepSB) + "'";
									dtFound.Clear();
									dtFound = BaseConn.LoadTable(selCom);
									if (dtFound.Rows.Count == 0)
									{

										selCom = "INSERT INTO НагрузкаПреподУченоеЗвание (КодПреподавателя, КодЗвания, Дата, Номер) VALUES('" + Data.PrepID + "', '" + PrepImpExp.EdRankId(prepSB) + "', " + SBdate + ", " + SBNum + ")";
										comm.CommandText = selCom;
										comm.ExecuteNonQuery();
									}
								}
							}

							string prog, qual, spec, org, YObr, Nobr, QualData;
							// prog starts as an SQL condition: "is NULL" when Квалификация is
							// blank and "= 'value'" otherwise, so the existence check matches
							// either the qualification or its absence.
							prog = "is NULL";
							qual = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Вид образования").ToString().Trim());
							spec = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Специальность").ToString().Trim());
							org = String.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Организация").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Организация").ToString().Trim()) + "'";
							// Организация, ОбрДата and ОбрНомер each become quoted, escaped text,
							// or NULL when blank.
							YObr = string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "ОбрДата").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "ОбрДата").ToString().Trim()) + "'";
							Nobr = string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "ОбрНомер").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "ОбрНомер").ToString().Trim()) + "'";
							QualData = null;
							// Education is processed only when Вид образования is filled.
							// Специальность is stored as the kind, a comma and the specialty, or
							// as the kind alone when no specialty is given.
							if (!string.IsNullOrEmpty(qual))
							{
								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Квалификация").ToString().Trim()))
								{
									prog = "= '" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Квалификация").ToString().Trim()) + "'";
								}
								if (string.IsNullOrEmpty(spec))
								{
									QualData = qual;
								}
								else
								{
									QualData = qual + ", " + spec;
								}

								// The specialty is compared as a LIKE prefix, so a stored "X, Y,
								// Z" also matches a QualData of "X, Y".
								selCom = "SELECT Специальность, Квалификация, КодПреподавателя FROM НагрузкаПреподОбразование WHERE Специальность like '" + QualData + "%' AND Квалификация " + prog + " AND КодПреподавателя = '" + Data.PrepID + "'";
								dtFound.Clear();
								dtFound = BaseConn.LoadTable(selCom);
								if (dtFound.Rows.Count == 0)
								{
									// Before the insert the operator is cut off: "= 'X'" loses two
									// characters and becomes 'X', and "is NULL" loses three and
									// becomes NULL, giving a value usable in VALUES.
									if (prog.IndexOf('=') != -1)
									{
										prog = prog.Remove(0, 2);
									}

									if (prog.IndexOf("is") != -1)
									{
										prog = prog.Remove(0, 3);
									}
									// SET LANGUAGE russian decides how SQL Server reads date
									// strings in this batch, such as ОбрДата; the setting stays on
									// the shared connection for later commands until another SET
									// LANGUAGE runs.
									selCom = "SET LANGUAGE russian; INSERT INTO НагрузкаПреподОбразование (НаименованиеОрганизации, Специальность, Квалификация, КодПреподавателя, ГодОкончания, НомерДокумента) VALUES(" + org + ", '" + QualData + "', " + prog + ", '" + Data.PrepID + "', " + YObr + ", " + Nobr + ")";
									comm.CommandText = selCom;
									comm.ExecuteNonQuery();
								}
							}

							string postText = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim());
							// The character class [Н|н] matches Н, н or a literal |, so both
							// "Научный сотрудник" and "старший научный сотрудник" count as
							// research posts; each post text is stored once per teacher.
							System.Text.RegularExpressions.Regex reg = new System.Text.RegularExpressions.Regex(@"[Н|н]аучный сотрудник");
							if (reg.Matches(postText).Count != 0 && postText != "" && postText != null)
							{
								selCom = "SELECT Должность, КодПреподавателя FROM НагрузкаПреподНаучный WHERE Должность = '" + postText + "' AND КодПреподавателя = '" + Data.PrepID + "'";
								dtFound.Clear();
								dtFound = BaseConn.LoadTable(selCom);
								if (dtFound.Rows.Count == 0)
								{
									selCom = "INSERT INTO НагрузкаПреподНаучный (Должность, КодПреподавателя) VALUES('" + postText + "', '" + Data.PrepID + "')";
									comm.CommandText = selCom;
									comm.ExecuteNonQuery();
								}
							}

							// A former employer is added when non-empty and not already stored
							// under the same name for this teacher.
							if (dtPreps.Columns.IndexOf("Прежнее место работы") != -1)
							{
								string formerEmployer = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Прежнее место работы").ToString().Trim());
								if (!string.IsNullOrEmpty(formerEmployer))
								{
									selCom = "SELECT Код FROM НагрузкаПреподРаботодатель WHERE КодПреподавателя = '" + Data.PrepID + "' AND Наименование = '" + formerEmployer + "'";
									dtFound.Clear();
									dtFound = BaseConn.LoadTable(selCom);
									if (dtFound.Rows.Count == 0)
									{
										selCom = "INSERT INTO НагрузкаПреподРаботодатель(КодПреподавателя, Наименование) VALUES('" + Data.PrepID + "', '" + formerEmployer + "')";
										comm.CommandText = selCom;
										comm.ExecuteNonQuery();
									}
								}
							}

							// The check looks for this exact uid on the teacher, so a missing or
							// different uid_1c is overwritten with the sheet value.
							if (dtPreps.Columns.IndexOf("UIDTeacher") != -1)
							{
								string uid_1C = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "UIDTeacher").ToString().Trim());
								if (!string.IsNullOrEmpty(uid_1C))
								{
									selCom = "SELECT Код FROM Преподаватели WHERE Код = '" + Data.PrepID + "' AND uid_1c = '" + uid_1C + "'";
									dtFound.Clear();
									dtFound = BaseConn.LoadTable(selCom);
									if (dtFound.Rows.Count == 0)
									{
										string sqlExp = "UPDATE Преподаватели SET uid_1c = '" + uid_1C + "' where Код = '" + Data.PrepID + "'";
										comm.CommandText = sqlExp;
										comm.ExecuteNonQuery();
									}
								}
							}

							// An account is created only when both the Логин and Пароль columns
							// exist, both values are filled and no user has that login. The stored
							// password is CryptWord of the login followed by the password.
							if (dtPreps.Columns.IndexOf("Логин") != -1 && dtPreps.Columns.IndexOf("Пароль") != -1)
							{
								var login1 = gridViewPreps.GetRowCellValue(rows[i], "Логин").ToString().Trim();
								var pass1 = gridViewPreps.GetRowCellValue(rows[i], "Пароль").ToString().Trim();
								if (dtPreps.Columns.IndexOf("E-Mail") != -1 && !string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Пароль").ToString().Trim()))
								{
									sMail = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "E-Mail").ToString().Trim());
								}
								else
								{
									sMail = "NULL";
								}
								if (!string.IsNullOrEmpty(login1) && !string.IsNullOrEmpty(pass1))
								{
									selCom = "SELECT * FROM [dbo].[Пользователи] WHERE Логин = '" + EscapeSql(login1) + "'";
									dtFound.Clear();
									dtFound = BaseConn.LoadTable(selCom);
									if (dtFound.Rows.Count == 0)
									{
										selCom = "INSERT INTO [dbo].[Пользователи]\r\n                                                ([Логин]\r\n                                                ,[ФИО]\r\n                                                ,[Пароль]\r\n                                                ,[Email]\r\n                                                ,[ДатаСозданияПароля]\r\n                                                ,[Удален])\r\n                                                VALUES ('" + EscapeSql(login1) + "', '" + EscapeSql(sSurname + " " + sName + " " + sPatronymic) + "', '" + EscapeSql(CryptWord(login1 + pass1)) + "',  '" + sMail + "', GETDATE(), 0) ";
										comm.CommandText = selCom;
										comm.ExecuteNonQuery();

										// The new user's ID is read back by login. When the
										// department resolves, the user gets role 1 on that
										// department code and the teacher is linked to the user
										// through КодПользователя.
										comm.CommandText = "SELECT isnull(ID,-1) FROM dbo.Пользователи WHERE Логин = '" + EscapeSql(login1) + "'";
										object id_user = comm.ExecuteScalar();

										if (Convert.ToInt32(id_user) != -1 && id_user != null && !string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim()))
										{
											var department1 = PrepImpExp.Department(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim());
											if (!string.IsNullOrEmpty(department1))
											{
												comm.CommandText = "INSERT INTO [dbo].[Пользователи-Роли]\r\n                                                                        ([КодПользователя]\r\n                                                                        ,[КодРоли]\r\n                                                                        ,[КодОбъекта])\r\n                                                                        VALUES  (" + Convert.ToInt32(id_user) + ",1, " + department1 + ")";
												comm.ExecuteNonQuery();

												comm.CommandText = " UPDATE[dbo].[Преподаватели]\r\n                                                                        SET КодПользователя = " + Convert.ToInt32(id_user) + " WHERE Код = " + Data.PrepID;
												comm.ExecuteNonQuery();
											}
										}
									}
								}
							}
						}

						// Runs only when the lookup found nothing, so each row with a surname goes
						// through exactly one of the two branches. Related rows are inserted
						// directly because the teacher is new.
						if (dtPrepID.Rows.Count == 0)
						{
							if (dtPreps.Columns.IndexOf("Пол") != -1)
							{
								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Пол").ToString().Trim()))
								{
									if (gridViewPreps.GetRowCellValue(rows[i], "Пол").ToString().Trim().ToLower() == "мужской")
									{
										sMale = 1;
									}
									else
									{
										sMale = 0;
									}
								}
								else
								{
									sMale = 1;
								}
							}

							// degree, rank and post1 stay null when their column is missing or
							// blank. Звание and Степень then get NULL, and a null post1 escapes to
							// null and concatenates as empty Должность text.
							string degree = null;
							string rank = null;
							string post1 = null;
							if (dtPreps.Columns.IndexOf("Ученая степень") != -1)
							{
								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Ученая степень").ToString().Trim()))
								{
									degree = gridViewPreps.GetRowCellValue(rows[i], "Ученая степень").ToString().Trim();
								}
							}
							if (dtPreps.Columns.IndexOf("Ученое звание") != -1)
							{
								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Ученое звание").ToString().Trim()))
								{
									rank = gridViewPreps.GetRowCellValue(rows[i], "Ученое звание").ToString().Trim();
								}
							}
							// In this branch sMail is the plain escaped e-mail for the EMail
							// column, not a SET fragment.
							if (dtPreps.Columns.IndexOf("E-Mail") != -1)
							{
								sMail = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "E-Mail").ToString().Trim());
							}
							if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim()))
							{
								post1 = gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim();
							}
							gridViewPreps.GetRowCellValue(rows[i], "Стаж общий");
							string genExp1;
							if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Стаж общий").ToString().Trim()))
							{
								genExp1 = gridViewPreps.GetRowCellValue(rows[i], "Стаж общий").ToString();
							}
							else
							{
								genExp1 = "лет мес.";
							}

							string prepExp1;
							if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Стаж научно-педагогический").ToString().Trim()))
							{
								prepExp1 = gridViewPreps.GetRowCellValue(rows[i], "Стаж научно-педагогический").ToString();
							}
							else
							{
								prepExp1 = "лет мес.";
							}

							// ФИО is the short form, surname plus initials: Иванов, Пётр,
							// Сергеевич gives "Иванов П.С.", and an empty name part adds nothing.
							// VALUES lists 12 items for 14 column names, so element 0 of each
							// SetExp result must fill two columns.
							selCom = "SET LANGUAGE english; INSERT INTO Преподаватели (ФИО, Фамилия, Имя, Отчество, ПолМуж, ДатаРождения, Должность, Звание, Степень, EMail, ОбщийСтаж, МесяцевРаботы, ПедСтаж, ПедСтажМесяцев) VALUES('" + EscapeSql(sSurname + " " + (sName.Length > 0 ? sName.Substring(0, 1).Trim() + "." : "") + (sPatronymic.Length > 0 ? sPatronymic.Substring(0, 1).Trim() + "." : "")) + "', '" + EscapeSql(sSurname) + "', '" + EscapeSql(sName) + "', '" + EscapeSql(sPatronymic) + "', " + sMale + ", '" + sDateOfBirth.ToString("yyyy-MM-ddTHH:mm:ss").Trim() + "', '" + EscapeSql(post1) + "', " + ((rank == null) ? "NULL" : "'" + EscapeSql(rank) + "'") + ", " + ((degree == null) ? "NULL" : "'" + EscapeSql(degree) + "'") + ", '" + sMail + "', " + PrepImpExp.SetExp(genExp1)[0] + ", " + PrepImpExp.SetExp(prepExp1)[0] + ")";
							comm.CommandText = selCom;
							comm.ExecuteNonQuery();

							// заполнение поля Код с последующим занесением его в переменную Data.PrepID
							selCom = "SELECT Код FROM dbo.Преподаватели WHERE(Фамилия LIKE '" + EscapeSql(sSurname) + "') AND(Имя LIKE '" + EscapeSql(sName) + "') AND(Отчество LIKE '" + EscapeSql(sPatronymic) + "') ";
							dtFound.Clear();
							dtFound = BaseConn.LoadTable(selCom);
							// The re-query matches only the three name parts, not the birth date,
							// and takes Код from the last returned row.
							Data.PrepID = Convert.ToInt32(dtFound.Rows[dtFound.Rows.Count - 1]["Код"]);


							string post;
							Post p = PrepImpExp.GetPost(gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim());
							int PostID = PrepImpExp.GetPost(gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim()).Id;
							if (PostID == -1)
							{
								post = "NULL";
							}
							else
							{
								post = "'" + PostID + "'";
							}
							// Department handling matches the found-teacher branch, minus the
							// membership check, since a new teacher has no rows yet.
							if (!string.IsNullOrEmpty(PrepImpExp.Department(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim())))
							{
								string rate = string.Empty;
								int res2 = 0;
								if (string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Ставок").ToString().Trim()))
								{
									rate = "NULL";
								}
								else
								{
									rate = SqlNumber(gridViewPreps.GetRowCellValue(rows[i], "Ставок").ToString().Replace(',', '.').Trim() ?? "");
									float d2 = 0;
									float.TryParse(gridViewPreps.GetRowCellValue(rows[i], "Ставок").ToString(), out d2);
									res2 = Convert.ToInt32(d2 * p.Norm);

								}
								selCom = "INSERT INTO ПреподавателиКафедры (КодПреподавателя, КодКафедры, Совместительство, УчебныйГод, Ставок, КодДолжности, РазрядЕТС) VALUES('" + Data.PrepID + "', '" + PrepImpExp.Department(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim()) + "', '" + PrepImpExp.Condition(gridViewPreps.GetRowCellValue(rows[i], "Условия привлечения").ToString().Trim()) + "', '" + Data.sYear + "', " + rate + ", " + post + ", " + res2 + ")";
								comm.CommandText = selCom;
								comm.ExecuteNonQuery();
							}
							else
							{
								importLog += "Преподаватель " + sSurname + " " + sName + " " + sPatronymic + " не был(-а) добавлен(-а) на кафедру " + gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim() + ", т.к. такая кафедра не была найдена в базе данных.\r\n\r\n";
							}

							string SDDate;
							string SDdate1;
							string SDNum1;
							// Degree and rank are inserted without an existence query, using the
							// same date and number handling as in the found-teacher branch.
							if ((dtPreps.Columns.IndexOf("Ученая степень") != -1 && !string.IsNullOrEmpty(degree)))
							{
								SDDate = string.Empty;
								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчСтДата").ToString().Trim()))
								{
									DateTime SDDatetime = Convert.ToDateTime(gridViewPreps.GetRowCellValue(rows[i], "УчСтДата"));
									SDDate = SDDatetime.ToString("yyyy-MM-ddTHH:mm:ss").Trim();
								}

								SDdate1 = ((String.IsNullOrEmpty(SDDate.Trim())) ? "NULL" : "'" + SDDate.Trim() + "'");
								SDNum1 = ((String.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчСтНомерДокумента").ToString().Trim())) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "УчСтНомерДокумента").ToString().Trim()) + "'");

								selCom = "INSERT INTO НагрузкаПреподУченаяСтепень (КодПреподавателя, КодСтепени, Дата, НомерДокумента) VALUES('" + Data.PrepID + "', '" + PrepImpExp.EdStepId(degree) + "', " + SDdate1 + ", " + SDNum1 + ")";
								comm.CommandText = selCom;
								comm.ExecuteNonQuery();

							}
							if ((dtPreps.Columns.IndexOf("Ученое звание") != -1 && !string.IsNullOrEmpty(rank)))
							{
								string SBDate = string.Empty;
								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчЗвДата").ToString().Trim()))
								{
									SBDate = Convert.ToDateTime(gridViewPreps.GetRowCellValue(rows[i], "УчЗвДата")).ToString("yyyy-MM-ddTHH:mm:ss").Trim();
								}
								string SBdate = String.IsNullOrEmpty(SBDate.Trim()) ? "NULL" : "'" + SBDate.Trim() + "'";
								string SBNum = string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "УчЗвНомерДокумента").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "УчЗвНомерДокумента").ToString().Trim()) + "'";

								selCom = "INSERT INTO НагрузкаПреподУченоеЗвание (КодПреподавателя, КодЗвания, Дата, Номер) VALUES('" + Data.PrepID + "', '" + PrepImpExp.EdRankId(rank) + "', " + SBdate + ", " + SBNum + ")";
								comm.CommandText = selCom;
								comm.ExecuteNonQuery();
							}


							string prog, qual, spec, org, YObr, Nobr, QualData;

							prog = "is NULL";
							qual = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Вид образования").ToString().Trim());
							spec = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Специальность").ToString().Trim());
							org = String.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Организация").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Организация").ToString().Trim()) + "'";
							YObr = string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "ОбрДата").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "ОбрДата").ToString().Trim()) + "'";
							Nobr = string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "ОбрНомер").ToString().Trim()) ? "NULL" : "'" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "ОбрНомер").ToString().Trim()) + "'";
							QualData = null;
							// Education is inserted when Вид образования is filled; prog is built
							// and stripped as above, so a blank Квалификация ends up as NULL.
							if (!string.IsNullOrEmpty(qual))
							{

								if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Квалификация").ToString().Trim()))
								{
									prog = "= '" + EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Квалификация").ToString().Trim()) + "'";
								}
								if (string.IsNullOrEmpty(spec))
								{
									QualData = qual;
								}
								else
								{
									QualData = qual + ", " + spec;
								}

								if (prog.IndexOf('=') != -1)
								{
									prog = prog.Remove(0, 2);
								}

								if (prog.IndexOf("is") != -1)
								{
									prog = prog.Remove(0, 3);
								}
								selCom = "SET LANGUAGE russian; INSERT INTO НагрузкаПреподОбразование (НаименованиеОрганизации, Специальность, Квалификация, КодПреподавателя, ГодОкончания, НомерДокумента) VALUES(" + org + ", '" + QualData + "', " + prog + ", '" + Data.PrepID + "', " + YObr + ", " + Nobr + ")";
								comm.CommandText = selCom;
								comm.ExecuteNonQuery();
							}

							string postText = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Должность").ToString().Trim());
							System.Text.RegularExpressions.Regex reg1 = new System.Text.RegularExpressions.Regex(@"[Н|н]аучный сотрудник");
							// Research posts use the same regex and are inserted without an
							// existence query.
							if (reg1.Matches(postText).Count != 0 && postText != "" && postText != null)
							{
								selCom = "INSERT INTO НагрузкаПреподНаучный (Должность, КодПреподавателя) VALUES('" + postText + "', '" + Data.PrepID + "')";
								comm.CommandText = selCom;
								comm.ExecuteNonQuery();

							}

							if (dtPreps.Columns.IndexOf("Прежнее место работы") != -1)
							{
								string formerEmployer = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "Прежнее место работы").ToString().Trim());
								if (!string.IsNullOrEmpty(formerEmployer))
								{
									selCom = "INSERT INTO НагрузкаПреподРаботодатель(КодПреподавателя, Наименование) VALUES('" + Data.PrepID + "', '" + formerEmployer + "')";
									comm.CommandText = selCom;
									comm.ExecuteNonQuery();
								}
							}
							if (dtPreps.Columns.IndexOf("UIDTeacher") != -1)
							{
								string uid_1C = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "UIDTeacher").ToString().Trim());
								if (!string.IsNullOrEmpty(uid_1C))
								{

									string sqlExp = "UPDATE Преподаватели SET uid_1c = '" + uid_1C + "' where Код = '" + Data.PrepID + "'";
									comm.CommandText = sqlExp;
									comm.ExecuteNonQuery();

								}
							}
							if (dtPreps.Columns.IndexOf("Логин") != -1 && dtPreps.Columns.IndexOf("Пароль") != -1)
							{
								var login1 = gridViewPreps.GetRowCellValue(rows[i], "Логин").ToString().Trim();
								var pass1 = gridViewPreps.GetRowCellValue(rows[i], "Пароль").ToString().Trim();
								if (dtPreps.Columns.IndexOf("E-Mail") != -1)
								{
									if (!string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Пароль").ToString().Trim()))
									{
										sMail = EscapeSql(gridViewPreps.GetRowCellValue(rows[i], "E-Mail").ToString().Trim());
									}
								}
								if (!string.IsNullOrEmpty(login1) && !string.IsNullOrEmpty(pass1))
								{
									selCom = "INSERT INTO [dbo].[Пользователи]\r\n                                                ([Логин]\r\n                                                ,[ФИО]\r\n                                                ,[Пароль]\r\n                                                ,[Email]\r\n                                                ,[ДатаСозданияПароля]\r\n                                                ,[Удален])\r\n                                                VALUES ('" + EscapeSql(login1) + "','" + EscapeSql(sSurname + " " + sName + " " + sPatronymic) + "', '" + EscapeSql(CryptWord(login1 + pass1)) + "', '" + sMail + "', GETDATE(),0) ";
									comm.CommandText = selCom;
									comm.ExecuteNonQuery();

									comm.CommandText = "SELECT isnull(ID,-1) FROM dbo.Пользователи WHERE(Логин = '" + EscapeSql(login1) + "')";
									object id_user = comm.ExecuteScalar();

									if (Convert.ToInt32(id_user) != -1 && !string.IsNullOrEmpty(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim()))
									{
										var department1 = PrepImpExp.Department(gridViewPreps.GetRowCellValue(rows[i], "Подразделение").ToString().Trim());
										if (!string.IsNullOrEmpty(department1))
										{
											comm.CommandText = "INSERT INTO [dbo].[Пользователи-Роли]\r\n                                                                        ([КодПользователя]\r\n                                                                        ,[КодРоли]\r\n                                                                        ,[КодОбъекта])\r\n                                                                        VALUES  (" + Convert.ToInt32(id_user) + ",1, " + department1 + ")";
											comm.ExecuteNonQuery();

											comm.CommandText = " UPDATE[dbo].[Преподаватели]\r\n                                                                        SET КодПользователя = " + Convert.ToInt32(id_user) + " WHERE Код = " + Data.PrepID;
											comm.ExecuteNonQuery();
										}
									}
								}
							}
						}
					}
				}
				catch (Exception ex)
				{
					MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
				}
				// Sits outside the try, so the step counts whether the teacher row succeeded,
				// threw or was skipped.
				progressBarAdding.Value++;
			}
			// Training rows are matched to teachers by the same name and birth-date criteria; no
			// blank-surname skip applies here.
			for (int i = 0; i < rows1.Length; i++)
			{
				try
				{
					string sSurname2 = gridViewEDU.GetRowCellValue(rows1[i], "Фамилия").ToString().Trim();
					string sName2 = gridViewEDU.GetRowCellValue(rows1[i], "Имя").ToString().Trim();
					string sPatronymic2 = gridViewEDU.GetRowCellValue(rows1[i], "Отчество").ToString().Trim();
					DateTime sDateOfBirth1 = Convert.ToDateTime(gridViewEDU.GetRowCellValue(rows1[i], "ДатаРождения"));
					string sDOB1 = sDateOfBirth1.ToString("dd.MM.yyyy");
					string selCom = "SELECT Код FROM dbo.Преподаватели WHERE(Фамилия LIKE '" + EscapeSql(sSurname2) + "') AND(Имя LIKE '" + EscapeSql(sName2) + "') AND(Отчество LIKE '" + EscapeSql(sPatronymic2) + "') AND(CONVERT(varchar(max), ДатаРождения, 104) like '%" + sDOB1.Replace('T', ' ') + "%')";
					DataTable dtPrepID = BaseConn.LoadTable(selCom);
					// An unknown teacher gets a log line and the row is passed over, so this grid
					// never creates teachers.
					if (dtPrepID.Rows.Count == 0)
					{
						importLog += "\r\nПреподаватель " + sSurname2 + " " + sName2 + " " + sPatronymic2 + " не найден. Соответствующие записи добавлены не были";
						continue;
					}
					// Unlike the teacher loop, this loop uses the first matching row.
					Data.PrepID = Convert.ToInt32(dtPrepID.Rows[0]["Код"]);

					string DPONum;
					string DPOprog = EscapeSql(gridViewEDU.GetRowCellValue(rows1[i], "Тема").ToString().Trim());
					string DPOQual = EscapeSql(gridViewEDU.GetRowCellValue(rows1[i], "Вид образования").ToString().Trim());
					// The issue date is turned into dd.MM.yyyy text and stored in УчебныйГод; a
					// DBNull or unparsable value throws and ends this row in the catch.
					string DPOYear = Convert.ToDateTime(gridViewEDU.GetRowCellValue(rows1[i], "Дата выдачи")).ToString("dd.MM.yyyy").Trim();
					string DPOCount = EscapeSql(gridViewEDU.GetRowCellValue(rows1[i], "Часов").ToString().Trim());
					DPONum = EscapeSql(gridViewEDU.GetRowCellValue(rows1[i], "Номер документа").ToString().Trim());
					string DPOPlace = EscapeSql(gridViewEDU.GetRowCellValue(rows1[i], "Учреждение").ToString().Trim());
					string DPOtypeDoc = EscapeSql(gridViewEDU.GetRowCellValue(rows1[i], "Вид документа").ToString().Trim());
					// A record counts as existing when teacher, document number and program match.
					// A new record is inserted; an existing one whose ВидДокумента is NULL gets
					// the sheet's document type, and any other existing one is left as is.
					selCom = "SELECT КодПреподавателя, РеквизитыДокумента, ВидДокумента FROM dbo.ПреподавателиПовышенияКвалификации WHERE(КодПреподавателя = '" + Data.PrepID + "') AND(РеквизитыДокумента LIKE '" + DPONum + "') AND(Программа like '" + DPOprog + "')";
					dtFound.Clear();
					dtFound = BaseConn.LoadTable(selCom);
					if (dtFound.Rows.Count == 0)
					{
						selCom = "INSERT INTO ПреподавателиПовышенияКвалификации (УчебныйГод, Программа, ОбъёмЧасов, ФормаПрограммы, МестоПрохождения, РеквизитыДокумента, КодПреподавателя, ВидДокумента) VALUES('" + DPOYear + "', '" + DPOprog + "', '" + DPOCount + "', '" + DPOQual + "', '" + DPOPlace + "', '" + DPONum + "', " + Data.PrepID.ToString() + ", '" + DPOtypeDoc + "')";
						comm.CommandText = selCom;
						comm.ExecuteNonQuery();
					}
					else if (dtFound.Rows[dtFound.Rows.Count - 1]["ВидДокумента"] == DBNull.Value)
					{
						selCom = "UPDATE ПреподавателиПовышенияКвалификации SET ВидДокумента = '" + DPOtypeDoc + "' WHERE(КодПреподавателя = '" + Data.PrepID + "') AND(РеквизитыДокумента LIKE '" + DPONum + "') AND(Программа like '" + DPOprog + "')";
						comm.CommandText = selCom;
						comm.ExecuteNonQuery();
					}
				}
				catch (Exception ex)
				{
					MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
				}
				progressBarAdding.Value++;
			}
			// The log appears once, after both loops, and is followed by the completion message.
			if (importLog != null)
			{
				MessageBox.Show(importLog, "Лог импорта");
			}
			MessageBox.Show("Готово!", "Импорт", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

		}
		/// <summary>
		/// First looks for the manual under the InstallPath value of an HKLM setup key, which is
		/// opened with write access. Any exception there, such as a missing key or value, falls
		/// back to Doc\PrepsAdding.docx beside the running executable, and only a failure of that
		/// fallback is shown. A trailing backslash is added when the path lacks one.
		/// </summary>
		private void buttonManual_Click(object sender, EventArgs e)
		{
			try
			{
				Process pr = new Process();
				string path = Registry.LocalMachine.OpenSubKey("SOFTWARE\\WOW6432Node\\DORVONOR Laboratory\\Setup\\", true).GetValue("InstallPath").ToString();
				if (path.LastIndexOf("\\") != path.Length - 1)
				{
					path += "\\";
				}
				pr.StartInfo.FileName = path + "Doc\\PrepsAdding.docx";
				PrepAdd.OpenDoc(pr);
			}

			catch (Exception)
			{
				try
				{
					Process pr = new Process();
					string path = Application.StartupPath;
					if (path.LastIndexOf("\\") != path.Length - 1)
					{
						path += "\\";
					}
					pr.StartInfo.FileName = path + "Doc\\PrepsAdding.docx";
					PrepAdd.OpenDoc(pr);
				}

				catch (Exception ex)
				{
					MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
				}
			}

		}

		/// <summary>
		/// Encodes the input with code page 1251, hashes it with MD5 and decodes the 16 hash bytes
		/// back through code page 1251; because that code page is single-byte, the result is a
		/// 16-character string.
		/// </summary>
		public static string CryptWord(string aWord)
		{
			Encoding enc = Encoding.GetEncoding(1251);
			byte[] _aWord = enc.GetBytes(aWord);
			MD5CryptoServiceProvider md5Hasher = new MD5CryptoServiceProvider();
			byte[] _MD5 = md5Hasher.ComputeHash(_aWord);
			return enc.GetString(_MD5);
		}

		/// <summary>
		/// Doubles single quotes so that a value can sit inside a quoted SQL literal: O'Neil
		/// becomes O''Neil. Null stays null and concatenates as empty text.
		/// </summary>
		private static string EscapeSql(string value)
		{
			return value == null ? null : value.Replace("'", "''");
		}

		/// <summary>
		/// Parses with the invariant culture and NumberStyles.Float, so the dot is the decimal
		/// separator and an exponent is allowed, then prints the decimal back invariantly: "1.50"
		/// stays 1.50. Non-numeric text throws FormatException, which ends that teacher row in the
		/// import's catch.
		/// </summary>
		private static string SqlNumber(string value)
		{
			return decimal.Parse(value, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && this.components != null)
			{
				this.components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Designer-style layout: each grid column's FieldName must equal the sheet column name the
		/// import reads, such as "Стаж общий" or "УчСтДата". Columns never made visible stay hidden
		/// but remain bound, and the constructor replaces the Text set at the end.
		/// </summary>
		private void InitializeComponent()
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(PrepFromExcel));
			this.gridControlPreps = new GridControl();
			this.gridViewPreps = new GridView();
			this.gridColumn18 = new GridColumn();
			this.gridColumnFIO = new GridColumn();
			this.gridColumn1 = new GridColumn();
			this.gridColumn2 = new GridColumn();
			this.gridColumnF = new GridColumn();
			this.gridColumnI = new GridColumn();
			this.gridColumnO = new GridColumn();
			this.gridColumn17 = new GridColumn();
			this.gridColumn16 = new GridColumn();
			this.gridColumn15 = new GridColumn();
			this.gridColumnBirth = new GridColumn();
			this.gridColumnGenExp = new GridColumn();
			this.gridColumnPrepExp = new GridColumn();
			this.gridColumnObr = new GridColumn();
			this.gridColumnQual = new GridColumn();
			this.gridColumnSpec = new GridColumn();
			this.gridColumnPost = new GridColumn();
			this.gridColumnExtraEdu = new GridColumn();
			this.gridColumnYearQual = new GridColumn();
			this.gridColumnProg = new GridColumn();
			this.gridColumnPlace = new GridColumn();
			this.gridColumnFormProg = new GridColumn();
			this.gridColumnNameOrg = new GridColumn();
			this.gridColumnDocInfo = new GridColumn();
			this.gridColumnStepen = new GridColumn();
			this.gridColumnZvanie = new GridColumn();
			this.gridColumnKodKaf = new GridColumn();
			this.gridColumnSovm = new GridColumn();
			this.gridColumnTeachYear = new GridColumn();
			this.gridColumnStavka = new GridColumn();
			this.gridColumnSciExp = new GridColumn();
			this.gridColumn13 = new GridColumn();
			this.gridColumnEdStDate = new GridColumn();
			this.gridColumnEdStNum = new GridColumn();
			this.gridColumnEdRDate = new GridColumn();
			this.gridColumnEdRNum = new GridColumn();
			this.gridColumnOrg = new GridColumn();
			this.gridColumnEdDate = new GridColumn();
			this.gridColumnEdNum = new GridColumn();
			this.buttonImport = new Button();
			this.buttonDirectory = new Button();
			this.openFileWPreps = new OpenFileDialog();
			this.progressBarAdding = new ProgressBar();
			this.buttonManual = new Button();
			this.splitContainer1 = new SplitContainer();
			this.label1 = new Label();
			this.label2 = new Label();
			this.gridControlEDU = new GridControl();
			this.gridViewEDU = new GridView();
			this.gridColumn3 = new GridColumn();
			this.gridColumn4 = new GridColumn();
			this.gridColumn5 = new GridColumn();
			this.gridColumn14 = new GridColumn();
			this.gridColumn6 = new GridColumn();
			this.gridColumn7 = new GridColumn();
			this.gridColumn8 = new GridColumn();
			this.gridColumn9 = new GridColumn();
			this.gridColumn10 = new GridColumn();
			this.gridColumn11 = new GridColumn();
			this.gridColumn12 = new GridColumn();
			this.gridColumnGender = new GridColumn();
			((ISupportInitialize)this.gridControlPreps).BeginInit();
			((ISupportInitialize)this.gridViewPreps).BeginInit();
			((ISupportInitialize)this.splitContainer1).BeginInit();
			this.splitContainer1.Panel1.SuspendLayout();
			this.splitContainer1.Panel2.SuspendLayout();
			this.splitContainer1.SuspendLayout();
			((ISupportInitialize)this.gridControlEDU).BeginInit();
			((ISupportInitialize)this.gridViewEDU).BeginInit();
			base.SuspendLayout();
			this.gridControlPreps.Anchor = (AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
			this.gridControlPreps.Location = new Point(8, 36);
			this.gridControlPreps.MainView = this.gridViewPreps;
			this.gridControlPreps.Name = "gridControlPreps";
			this.gridControlPreps.Size = new Size(973, 282);
			this.gridControlPreps.TabIndex = 1;
			this.gridControlPreps.ViewCollection.AddRange(new BaseView[]
			{
				this.gridViewPreps
			});
			this.gridViewPreps.Columns.AddRange(new GridColumn[]
			{
				this.gridColumn18,
				this.gridColumnFIO,
				this.gridColumn1,
				this.gridColumn2,
				this.gridColumnF,
				this.gridColumnI,
				this.gridColumnO,
				this.gridColumnGender,
				this.gridColumn17,
				this.gridColumn16,
				this.gridColumn15,
				this.gridColumnBirth,
				this.gridColumnGenExp,
				this.gridColumnPrepExp,
				this.gridColumnObr,
				this.gridColumnQual,
				this.gridColumnSpec,
				this.gridColumnPost,
				this.gridColumnExtraEdu,
				this.gridColumnYearQual,
				this.gridColumnProg,
				this.gridColumnPlace,
				this.gridColumnFormProg,
				this.gridColumnNameOrg,
				this.gridColumnDocInfo,
				this.gridColumnStepen,
				this.gridColumnZvanie,
				this.gridColumnKodKaf,
				this.gridColumnSovm,
				this.gridColumnTeachYear,
				this.gridColumnStavka,
				this.gridColumnSciExp,
				this.gridColumn13,
				this.gridColumnEdStDate,
				this.gridColumnEdStNum,
				this.gridColumnEdRDate,
				this.gridColumnEdRNum,
				this.gridColumnOrg,
				this.gridColumnEdDate,
				this.gridColumnEdNum
			});
			this.gridViewPreps.GridControl = this.gridControlPreps;
			this.gridViewPreps.Name = "gridViewPreps";
			this.gridViewPreps.OptionsSelection.MultiSelect = true;
			this.gridViewPreps.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect;
			this.gridColumn18.Caption = "uid_1C";
			this.gridColumn18.FieldName = "UIDTeacher";
			this.gridColumn18.Name = "gridColumn18";
			this.gridColumn18.Visible = true;
			this.gridColumn18.VisibleIndex = 1;
			this.gridColumnFIO.Caption = "ФИО";
			this.gridColumnFIO.FieldName = "Физическое лицо";
			this.gridColumnFIO.Name = "gridColumnFIO";
			this.gridColumnFIO.OptionsColumn.ReadOnly = true;
			this.gridColumn1.Caption = "Должность";
			this.gridColumn1.FieldName = "Должность";
			this.gridColumn1.Name = "gridColumn1";
			this.gridColumn1.Visible = true;
			this.gridColumn1.VisibleIndex = 18;
			this.gridColumn2.Caption = "Кафедра";
			this.gridColumn2.FieldName = "Подразделение";
			this.gridColumn2.Name = "gridColumn2";
			this.gridColumn2.Visible = true;
			this.gridColumn2.VisibleIndex = 19;
			this.gridColumnF.Caption = "Фамилия";
			this.gridColumnF.FieldName = "Фамилия";
			this.gridColumnF.Name = "gridColumnF";
			this.gridColumnF.OptionsColumn.ReadOnly = true;
			this.gridColumnF.Visible = true;
			this.gridColumnF.VisibleIndex = 2;
			this.gridColumnI.Caption = "Имя";
			this.gridColumnI.FieldName = "Имя";
			this.gridColumnI.Name = "gridColumnI";
			this.gridColumnI.OptionsColumn.ReadOnly = true;
			this.gridColumnI.Visible = true;
			this.gridColumnI.VisibleIndex = 3;
			this.gridColumnO.Caption = "Отчество";
			this.gridColumnO.FieldName = "Отчество";
			this.gridColumnO.Name = "gridColumnO";
			this.gridColumnO.OptionsColumn.ReadOnly = true;
			this.gridColumnO.Visible = true;
			this.gridColumnO.VisibleIndex = 4;
			this.gridColumn17.Caption = "Логин";
			this.gridColumn17.FieldName = "Логин";
			this.gridColumn17.Name = "gridColumn17";
			this.gridColumn17.Visible = true;
			this.gridColumn17.VisibleIndex = 8;
			this.gridColumn16.Caption = "Пароль";
			this.gridColumn16.FieldName = "Пароль";
			this.gridColumn16.Name = "gridColumn16";
			this.gridColumn16.Visible = true;
			this.gridColumn16.VisibleIndex = 9;
			this.gridColumn15.Caption = "E-Mail";
			this.gridColumn15.FieldName = "E-Mail";
			this.gridColumn15.Name = "gridColumn15";
			this.gridColumn15.Visible = true;
			this.gridColumn15.VisibleIndex = 10;
			this.gridColumnBirth.Caption = "ДатаРождения";
			this.gridColumnBirth.FieldName = "ДатаРождения";
			this.gridColumnBirth.Name = "gridColumnBirth";
			this.gridColumnBirth.OptionsColumn.ReadOnly = true;
			this.gridColumnBirth.Visible = true;
			this.gridColumnBirth.VisibleIndex = 5;
			this.gridColumnGenExp.Caption = "ОбщийСтаж";
			this.gridColumnGenExp.FieldName = "Стаж общий";
			this.gridColumnGenExp.Name = "gridColumnGenExp";
			this.gridColumnGenExp.OptionsColumn.ReadOnly = true;
			this.gridColumnGenExp.Visible = true;
			this.gridColumnGenExp.VisibleIndex = 26;
			this.gridColumnPrepExp.Caption = "ПедСтаж";
			this.gridColumnPrepExp.FieldName = "Стаж научно-педагогический";
			this.gridColumnPrepExp.Name = "gridColumnPrepExp";
			this.gridColumnPrepExp.OptionsColumn.ReadOnly = true;
			this.gridColumnPrepExp.Visible = true;
			this.gridColumnPrepExp.VisibleIndex = 27;
			this.gridColumnObr.Caption = "Образование";
			this.gridColumnObr.FieldName = "Вид образования";
			this.gridColumnObr.Name = "gridColumnObr";
			this.gridColumnObr.OptionsColumn.ReadOnly = true;
			this.gridColumnObr.Visible = true;
			this.gridColumnObr.VisibleIndex = 20;
			this.gridColumnQual.Caption = "Квалификация";
			this.gridColumnQual.FieldName = "Квалификация";
			this.gridColumnQual.Name = "gridColumnQual";
			this.gridColumnQual.OptionsColumn.ReadOnly = true;
			this.gridColumnQual.Visible = true;
			this.gridColumnQual.VisibleIndex = 23;
			this.gridColumnSpec.Caption = "Специальность";
			this.gridColumnSpec.FieldName = "Специальность";
			this.gridColumnSpec.Name = "gridColumnSpec";
			this.gridColumnSpec.OptionsColumn.ReadOnly = true;
			this.gridColumnSpec.Visible = true;
			this.gridColumnSpec.VisibleIndex = 22;
			this.gridColumnPost.Caption = "Должность";
			this.gridColumnPost.FieldName = "Должность";
			this.gridColumnPost.Name = "gridColumnPost";
			this.gridColumnPost.OptionsColumn.ReadOnly = true;
			this.gridColumnExtraEdu.Caption = "ДопОбр";
			this.gridColumnExtraEdu.FieldName = "ДопОбр";
			this.gridColumnExtraEdu.Name = "gridColumnExtraEdu";
			this.gridColumnExtraEdu.OptionsColumn.ReadOnly = true;
			this.gridColumnYearQual.Caption = "УчебныйГод";
			this.gridColumnYearQual.FieldName = "УчебныйГод";
			this.gridColumnYearQual.Name = "gridColumnYearQual";
			this.gridColumnYearQual.OptionsColumn.ReadOnly = true;
			this.gridColumnProg.Caption = "Программа";
			this.gridColumnProg.FieldName = "Программа";
			this.gridColumnProg.Name = "gridColumnProg";
			this.gridColumnProg.OptionsColumn.ReadOnly = true;
			this.gridColumnPlace.Caption = "МестоПрохождения";
			this.gridColumnPlace.FieldName = "МестоПрохождения";
			this.gridColumnPlace.Name = "gridColumnPlace";
			this.gridColumnPlace.OptionsColumn.ReadOnly = true;
			this.gridColumnFormProg.Caption = "ФормаПрограммы";
			this.gridColumnFormProg.FieldName = "ФормаПрограммы";
			this.gridColumnFormProg.Name = "gridColumnFormProg";
			this.gridColumnFormProg.OptionsColumn.ReadOnly = true;
			this.gridColumnNameOrg.Caption = "НаименованиеОрганизации";
			this.gridColumnNameOrg.FieldName = "НаименованиеОрганизации";
			this.gridColumnNameOrg.Name = "gridColumnNameOrg";
			this.gridColumnNameOrg.OptionsColumn.ReadOnly = true;
			this.gridColumnDocInfo.Caption = "РеквизитыДокумента";
			this.gridColumnDocInfo.FieldName = "РеквизитыДокумента";
			this.gridColumnDocInfo.Name = "gridColumnDocInfo";
			this.gridColumnDocInfo.OptionsColumn.ReadOnly = true;
			this.gridColumnStepen.Caption = "УченаяСтепень";
			this.gridColumnStepen.FieldName = "Ученая степень";
			this.gridColumnStepen.Name = "gridColumnStepen";
			this.gridColumnStepen.OptionsColumn.ReadOnly = true;
			this.gridColumnStepen.Visible = true;
			this.gridColumnStepen.VisibleIndex = 12;
			this.gridColumnZvanie.Caption = "УченоеЗвание";
			this.gridColumnZvanie.FieldName = "Ученое звание";
			this.gridColumnZvanie.Name = "gridColumnZvanie";
			this.gridColumnZvanie.OptionsColumn.ReadOnly = true;
			this.gridColumnZvanie.Visible = true;
			this.gridColumnZvanie.VisibleIndex = 15;
			this.gridColumnKodKaf.Caption = "КодКафедры";
			this.gridColumnKodKaf.FieldName = "КодКафедры";
			this.gridColumnKodKaf.Name = "gridColumnKodKaf";
			this.gridColumnKodKaf.OptionsColumn.ReadOnly = true;
			this.gridColumnSovm.Caption = "Совместительство";
			this.gridColumnSovm.FieldName = "Условия привлечения";
			this.gridColumnSovm.Name = "gridColumnSovm";
			this.gridColumnSovm.OptionsColumn.ReadOnly = true;
			this.gridColumnSovm.Visible = true;
			this.gridColumnSovm.VisibleIndex = 6;
			this.gridColumnTeachYear.Caption = "УчебныйГод";
			this.gridColumnTeachYear.FieldName = "УчебныйГод*";
			this.gridColumnTeachYear.Name = "gridColumnTeachYear";
			this.gridColumnTeachYear.OptionsColumn.ReadOnly = true;
			this.gridColumnStavka.Caption = "Ставок";
			this.gridColumnStavka.FieldName = "Ставок";
			this.gridColumnStavka.Name = "gridColumnStavka";
			this.gridColumnStavka.OptionsColumn.ReadOnly = true;
			this.gridColumnStavka.Visible = true;
			this.gridColumnStavka.VisibleIndex = 11;
			this.gridColumnSciExp.Caption = "НаучСтаж";
			this.gridColumnSciExp.FieldName = "НаучСтаж";
			this.gridColumnSciExp.Name = "gridColumnSciExp";
			this.gridColumnSciExp.OptionsColumn.ReadOnly = true;
			this.gridColumn13.Caption = "Прежнее место работы";
			this.gridColumn13.FieldName = "Прежнее место работы";
			this.gridColumn13.Name = "gridColumn13";
			this.gridColumn13.Visible = true;
			this.gridColumn13.VisibleIndex = 28;
			this.gridColumnEdStDate.Caption = "УчСтДата";
			this.gridColumnEdStDate.FieldName = "УчСтДата";
			this.gridColumnEdStDate.Name = "gridColumnEdStDate";
			this.gridColumnEdStDate.Visible = true;
			this.gridColumnEdStDate.VisibleIndex = 13;
			this.gridColumnEdStNum.Caption = "УчСтНомерДокумента";
			this.gridColumnEdStNum.FieldName = "УчСтНомерДокумента";
			this.gridColumnEdStNum.Name = "gridColumnEdStNum";
			this.gridColumnEdStNum.Visible = true;
			this.gridColumnEdStNum.VisibleIndex = 14;
			this.gridColumnEdRDate.Caption = "УчЗвДата";
			this.gridColumnEdRDate.FieldName = "УчЗвДата";
			this.gridColumnEdRDate.Name = "gridColumnEdRDate";
			this.gridColumnEdRDate.Visible = true;
			this.gridColumnEdRDate.VisibleIndex = 16;
			this.gridColumnEdRNum.Caption = "УчЗвНомерДокумента";
			this.gridColumnEdRNum.FieldName = "УчЗвНомерДокумента";
			this.gridColumnEdRNum.Name = "gridColumnEdRNum";
			this.gridColumnEdRNum.Visible = true;
			this.gridColumnEdRNum.VisibleIndex = 17;
			this.gridColumnOrg.Caption = "Организация";
			this.gridColumnOrg.FieldName = "Организация";
			this.gridColumnOrg.Name = "gridColumnOrg";
			this.gridColumnOrg.Visible = true;
			this.gridColumnOrg.VisibleIndex = 21;
			this.gridColumnEdDate.Caption = "ОбрДата";
			this.gridColumnEdDate.FieldName = "ОбрДата";
			this.gridColumnEdDate.Name = "gridColumnEdDate";
			this.gridColumnEdDate.Visible = true;
			this.gridColumnEdDate.VisibleIndex = 24;
			this.gridColumnEdNum.Caption = "ОбрНомер";
			this.gridColumnEdNum.FieldName = "ОбрНомер";
			this.gridColumnEdNum.Name = "gridColumnEdNum";
			this.gridColumnEdNum.Visible = true;
			this.gridColumnEdNum.VisibleIndex = 25;
			this.buttonImport.Anchor = (AnchorStyles.Bottom | AnchorStyles.Right);
			this.buttonImport.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, 204);
			this.buttonImport.Location = new Point(897, 626);
			this.buttonImport.Name = "buttonImport";
			this.buttonImport.Size = new Size(88, 41);
			this.buttonImport.TabIndex = 2;
			this.buttonImport.Text = "Импорт в базу";
			this.buttonImport.UseVisualStyleBackColor = true;
			this.buttonImport.Click += new EventHandler(this.buttonImport_Click);
			this.buttonDirectory.Anchor = (AnchorStyles.Bottom | AnchorStyles.Right);
			this.buttonDirectory.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, 204);
			this.buttonDirectory.Location = new Point(803, 626);
			this.buttonDirectory.Name = "buttonDirectory";
			this.buttonDirectory.Size = new Size(88, 41);
			this.buttonDirectory.TabIndex = 3;
			this.buttonDirectory.Text = "Выбрать файл";
			this.buttonDirectory.UseVisualStyleBackColor = true;
			this.buttonDirectory.Click += new EventHandler(this.buttonDirectory_Click);
			this.openFileWPreps.FileName = "openFileDialog1";
			this.progressBarAdding.Anchor = (AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
			this.progressBarAdding.Location = new Point(12, 636);
			this.progressBarAdding.Name = "progressBarAdding";
			this.progressBarAdding.Size = new Size(753, 21);
			this.progressBarAdding.TabIndex = 4;
			this.buttonManual.Anchor = (AnchorStyles.Bottom | AnchorStyles.Right);
			this.buttonManual.Image = Resources._9or9_16x16;
			this.buttonManual.Location = new Point(771, 634);
			this.buttonManual.Name = "buttonManual";
			this.buttonManual.Size = new Size(26, 25);
			this.buttonManual.TabIndex = 114;
			this.buttonManual.UseVisualStyleBackColor = true;
			this.buttonManual.Click += new EventHandler(this.buttonManual_Click);
			this.splitContainer1.Anchor = (AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
			this.splitContainer1.Location = new Point(4, 4);
			this.splitContainer1.Name = "splitContainer1";
			this.splitContainer1.Orientation = Orientation.Horizontal;
			this.splitContainer1.Panel1.Controls.Add(this.label1);
			this.splitContainer1.Panel1.Controls.Add(this.gridControlPreps);
			this.splitContainer1.Panel2.Controls.Add(this.label2);
			this.splitContainer1.Panel2.Controls.Add(this.gridControlEDU);
			this.splitContainer1.Size = new Size(989, 616);
			this.splitContainer1.SplitterDistance = 321;
			this.splitContainer1.TabIndex = 115;
			this.label1.Anchor = AnchorStyles.Top;
			this.label1.AutoSize = true;
			this.label1.Font = new Font("Microsoft Sans Serif", 14.25f, FontStyle.Bold, GraphicsUnit.Point, 204);
			this.label1.Location = new Point(409, 9);
			this.label1.Name = "label1";
			this.label1.Size = new Size(165, 24);
			this.label1.TabIndex = 2;
			this.label1.Text = "Преподаватели";
			this.label2.Anchor = AnchorStyles.Top;
			this.label2.AutoSize = true;
			this.label2.Font = new Font("Microsoft Sans Serif", 14.25f, FontStyle.Bold, GraphicsUnit.Point, 204);
			this.label2.Location = new Point(335, 7);
			this.label2.Name = "label2";
			this.label2.Size = new Size(313, 24);
			this.label2.TabIndex = 3;
			this.label2.Text = "Дополнительное образование";
			this.gridControlEDU.Anchor = (AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
			this.gridControlEDU.Location = new Point(8, 34);
			this.gridControlEDU.MainView = this.gridViewEDU;
			this.gridControlEDU.Name = "gridControlEDU";
			this.gridControlEDU.Size = new Size(973, 254);
			this.gridControlEDU.TabIndex = 0;
			this.gridControlEDU.ViewCollection.AddRange(new BaseView[]
			{
				this.gridViewEDU
			});
			this.gridViewEDU.Columns.AddRange(new GridColumn[]
			{
				this.gridColumn3,
				this.gridColumn4,
				this.gridColumn5,
				this.gridColumn14,
				this.gridColumn6,
				this.gridColumn7,
				this.gridColumn8,
				this.gridColumn9,
				this.gridColumn10,
				this.gridColumn11,
				this.gridColumn12
			});
			this.gridViewEDU.GridControl = this.gridControlEDU;
			this.gridViewEDU.Name = "gridViewEDU";
			this.gridViewEDU.OptionsSelection.MultiSelect = true;
			this.gridViewEDU.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect;
			this.gridColumn3.Caption = "Фамилия";
			this.gridColumn3.FieldName = "Фамилия";
			this.gridColumn3.Name = "gridColumn3";
			this.gridColumn3.Visible = true;
			this.gridColumn3.VisibleIndex = 1;
			this.gridColumn4.Caption = "Имя";
			this.gridColumn4.FieldName = "Имя";
			this.gridColumn4.Name = "gridColumn4";
			this.gridColumn4.Visible = true;
			this.gridColumn4.VisibleIndex = 2;
			this.gridColumn5.Caption = "Отчество";
			this.gridColumn5.FieldName = "Отчество";
			this.gridColumn5.Name = "gridColumn5";
			this.gridColumn5.Visible = true;
			this.gridColumn5.VisibleIndex = 3;
			this.gridColumn14.Caption = "ДатаРождения";
			this.gridColumn14.FieldName = "ДатаРождения";
			this.gridColumn14.Name = "gridColumn14";
			this.gridColumn14.Visible = true;
			this.gridColumn14.VisibleIndex = 4;
			this.gridColumn6.Caption = "Вид документа";
			this.gridColumn6.FieldName = "Вид документа";
			this.gridColumn6.Name = "gridColumn6";
			this.gridColumn6.Visible = true;
			this.gridColumn6.VisibleIndex = 5;
			this.gridColumn7.Caption = "Вид образования";
			this.gridColumn7.FieldName = "Вид образования";
			this.gridColumn7.Name = "gridColumn7";
			this.gridColumn7.Visible = true;
			this.gridColumn7.VisibleIndex = 6;
			this.gridColumn8.Caption = "Дата выдачи";
			this.gridColumn8.DisplayFormat.FormatString = "d";
			this.gridColumn8.DisplayFormat.FormatType = FormatType.DateTime;
			this.gridColumn8.FieldName = "Дата выдачи";
			this.gridColumn8.Name = "gridColumn8";
			this.gridColumn8.Visible = true;
			this.gridColumn8.VisibleIndex = 7;
			this.gridColumn9.Caption = "Номер документа";
			this.gridColumn9.FieldName = "Номер документа";
			this.gridColumn9.Name = "gridColumn9";
			this.gridColumn9.Visible = true;
			this.gridColumn9.VisibleIndex = 8;
			this.gridColumn10.Caption = "Учреждение";
			this.gridColumn10.FieldName = "Учреждение";
			this.gridColumn10.Name = "gridColumn10";
			this.gridColumn10.Visible = true;
			this.gridColumn10.VisibleIndex = 9;
			this.gridColumn11.Caption = "Тема";
			this.gridColumn11.FieldName = "Тема";
			this.gridColumn11.Name = "gridColumn11";
			this.gridColumn11.Visible = true;
			this.gridColumn11.VisibleIndex = 10;
			this.gridColumn12.Caption = "Часов";
			this.gridColumn12.FieldName = "Часов";
			this.gridColumn12.Name = "gridColumn12";
			this.gridColumn12.Visible = true;
			this.gridColumn12.VisibleIndex = 11;
			this.gridColumnGender.Caption = "Пол";
			this.gridColumnGender.FieldName = "Пол";
			this.gridColumnGender.Name = "gridColumnGender";
			this.gridColumnGender.Visible = true;
			this.gridColumnGender.VisibleIndex = 7;
			base.AutoScaleDimensions = new SizeF(6f, 13f);
			base.AutoScaleMode = AutoScaleMode.Font;
			base.ClientSize = new Size(997, 670);
			base.Controls.Add(this.splitContainer1);
			base.Controls.Add(this.buttonManual);
			base.Controls.Add(this.progressBarAdding);
			base.Controls.Add(this.buttonDirectory);
			base.Controls.Add(this.buttonImport);
			base.Icon = (Icon)resources.GetObject("$this.Icon");
			base.Name = "PrepFromExcel";
			base.StartPosition = FormStartPosition.CenterScreen;
			this.Text = "Импорт преподавателей из Ecxel";
			((ISupportInitialize)this.gridControlPreps).EndInit();
			((ISupportInitialize)this.gridViewPreps).EndInit();
			this.splitContainer1.Panel1.ResumeLayout(false);
			this.splitContainer1.Panel1.PerformLayout();
			this.splitContainer1.Panel2.ResumeLayout(false);
			this.splitContainer1.Panel2.PerformLayout();
			((ISupportInitialize)this.splitContainer1).EndInit();
			this.splitContainer1.ResumeLayout(false);
			((ISupportInitialize)this.gridControlEDU).EndInit();
			((ISupportInitialize)this.gridViewEDU).EndInit();
			base.ResumeLayout(false);
		}
	}
}
