/*
 * Reads parts of an XML plan description into the shared `plds` dataset. It covers
 * final-attestation workloads (graduation exams, thesis supervision, reviews, state commissions
 * and final exams) and candidate-exam forms for postgraduate plans. It also looks up or creates
 * branch, educational-programme, base-education, training-programme and contingent rows, and turns
 * schedule strings into week-by-week cells. The helpers share `plds` and the `plan` object:
 * `AddHours` first creates a component for a pair of codes, and `AddDistr` then attaches
 * distribution rows to the ID that `plan.GetIDComponent` returns for the same pair, so that call
 * order matters. The public `ImportGrafFromPlan` overloads load another workspace from a file or
 * by ID and pass it to the workspace overload.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Xml;
using SOLBEFEN.Plan;

namespace SOLBEFEN {
	public partial class clsWorkSpace : IDisposable {

		/// <summary>
		/// Walks the children of `main_node` and dispatches on three kinds of element:
		/// `ВыпускныеЭкзамены`, `Диплом`/`ВКР`, and names containing `ИтоговыйЭкзамен`. Every
		/// component it creates is placed in the same course and semester, computed below.
		/// </summary>
		private void ReadXML_IGA(dsSOLBEFEN.ПланыСтрокиRow ir, XmlNode main_node, Plan.clsPlans plan) {
			int count = 0;
			int count_2 = 0;
			dsSOLBEFEN.ПланыНовыеЧасыRow _nh;
			int vkr_course = 0;
			int vkr_semestr = 0;
			// Course is the largest `Курс` among the new-hours rows of this plan line, and
			// semester is the largest `Семестр` within that course. For example, rows in course 4
			// (semesters 7 and 8) and course 5 (semester 9) give course 5, semester 9.
			vkr_course = (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Max(Курс)", "КодОбъекта = " + ir.Код.ToString()));
			vkr_semestr = (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Max(Семестр)", "КодОбъекта = " + ir.Код.ToString() + " AND Курс = " + vkr_course.ToString()));
			foreach (XmlNode i in main_node.ChildNodes) {
				if (i.Name == "ВыпускныеЭкзамены") {
					int count_3 = 1;
					// Component 57 with last argument 3 is added once per `ВыпускныеЭкзамены`
					// element, before its exams are distributed. `count_3` numbers the exams of
					// that element from 1.
					AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 57, 1, 0, false, 3);
					string subj = "";
					foreach (XmlNode eg in i.ChildNodes) {
						if (eg.Name == "Экзамен") {
							subj = Global.GetStrAttrib(eg, "Дис");
							// Adds one identical distribution row per department member given in
							// `КолЧлКаф`, so a value of 0 adds none. All rows of one exam carry
							// the same `count_3` and subject name.
							for (int cpcn = 1; cpcn <= (int)Global.GetValAttrib(eg, "КолЧлКаф"); cpcn++) {
								AddDistr(plan.GetIDComponent(57, 3),
									(int)Global.GetValAttrib(eg, "Каф"), (int)Global.GetValAttrib(eg, "Студ"),
									Global.GetValAttrib(eg, "Часов"), 0, 0, 0, 0, 0, false, count_3, subj);
							}
							count_3++;
						}
					}
				} else if (i.Name == "Диплом" || i.Name == "ВКР") {
					// Counts the `ГАК*` children of this one `Диплом`/`ВКР` element; the counter
					// restarts for each such element.
					int gak_count = 0;
					foreach (XmlNode j in i.ChildNodes) {
						if (j.Name == "Руководство") {
							// The component is created only when `GetIDComponent` reports 0.
							// Repeated `Руководство` sections therefore add rows to one shared
							// component.
							if (plan.GetIDComponent(52, 1) == 0) {
								AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 52, 1, 0, false, 1);
							}
							foreach (XmlNode k in j.ChildNodes) {
								if (k.Name == "РуководствоК") {
									AddDistr(plan.GetIDComponent(52, 1),
										(int)Global.GetValAttrib(k, "Каф"), (int)Global.GetValAttrib(k, "Студ"),
									Global.GetValAttrib(k, "Часов"), 0, 0, 0, 0, 0, false, 0, "");
								}
							}
						} else if (j.Name == "Консультации") {
							if (plan.GetIDComponent(55, 1) == 0) {
								AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 55, 1, 0, false, 1);
							}
							foreach (XmlNode k in j.ChildNodes) {
								if (k.Name == "Консультация") {
									AddDistr(plan.GetIDComponent(55, 1),
									  (int)Global.GetValAttrib(k, "Каф"), (int)Global.GetValAttrib(k, "Студ"),
									Global.GetValAttrib(k, "Часов"), 0, 0, 0, 0, 0, false, 0, Global.GetStrAttrib(k, "Название"));
								}
							}
						} else if (j.Name == "Рецензии") {
							if (plan.GetIDComponent(53, 1) == 0) {
								AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 53, 1, 0, false, 1);
							}
							foreach (XmlNode k in j.ChildNodes) {
								if (k.Name == "Рецензия") {
									AddDistr(plan.GetIDComponent(53, 1),
									  (int)Global.GetValAttrib(k, "Каф"), (int)Global.GetValAttrib(k, "Студ"),
									Global.GetValAttrib(k, "Часов"), 0, 0, 0, 0, 0, false, 0, "");
								}
							}
						} else if (j.Name == "РецензииВнешние") {
							if (plan.GetIDComponent(54, 1) == 0) {
								AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 54, 1, 0, false, 1);
							}

							foreach (XmlNode k in j.ChildNodes) {
								if (k.Name == "РецензияВн") {
									AddDistr(plan.GetIDComponent(54, 1),
								  (int)Global.GetValAttrib(k, "Каф"), (int)Global.GetValAttrib(k, "Студ"),
								Global.GetValAttrib(k, "Часов"), 0, 0, 0, 0, 0, false, 0, "");
								}
							}
						} else if (j.Name.Substring(0, 3) == "ГАК") {
							gak_count++;
							// Components 56, 58 and 57 are created only for the first commission.
							// Later commissions add rows to the same components, told apart by
							// `gak_count`.
							if (gak_count == 1) {
								AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 56, 1, 0, false, 1);
								AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 58, 1, 0, false, 1);
								AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 57, 1, 0, false, 1);
							}
							string note = Global.GetStrAttrib(j, "Примечание");
							// The chairman row takes its department from `ПредседательКаф` and its
							// hours from `Часов`. The secretary row below uses `СекретарьКаф` and
							// `СекретарьЧасов`.
							AddDistr(plan.GetIDComponent(56, 1),
								  (int)Global.GetValAttrib(j, "ПредседательКаф"), (int)Global.GetValAttrib(j, "Студ"),
								Global.GetValAttrib(j, "Часов"), 0, 0, 0, 0, 0, false, gak_count, note);
							AddDistr(plan.GetIDComponent(58, 1),
								  (int)Global.GetValAttrib(j, "СекретарьКаф"), (int)Global.GetValAttrib(j, "Студ"),
								Global.GetValAttrib(j, "СекретарьЧасов"), 0, 0, 0, 0, 0, false, gak_count, note);

							count_2 = 0;
							foreach (XmlNode k in j.ChildNodes) {
								if (k.Name == "ЧленГАК") {
									count_2++;
									// Member rows take the student count from the commission node
									// `j`, not from the member node `k`.
									AddDistr(plan.GetIDComponent(57, 1),
									  (int)Global.GetValAttrib(k, "Каф"), (int)Global.GetValAttrib(j, "Студ"),
									Global.GetValAttrib(k, "Часов"), 0, 0, 0, 0, 0, false, gak_count, note);
								}
							}
						}
					}

					// After all commissions, the quantity on component 56 becomes the number of
					// commissions; three `ГАК` nodes give 3.
					_nh = plds.ПланыНовыеЧасы.FindByКод(plan.GetIDComponent(56, 1));
					if (_nh != null)
						_nh.Количество = gak_count;
				} else if (i.Name.Contains("ИтоговыйЭкзамен")) {
					// `count` numbers final exams across the whole `main_node`, not per parent
					// element.
					count++;
					if (count == 1) {
						// These five components with last argument 2 are created only once, on the
						// first final exam.
						AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 56, 1, 0, false, 2);
						AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 58, 1, 0, false, 2);
						AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 57, 1, 0, false, 2);
						AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 59, 1, 0, false, 2);
						AddHours(plan, ir.Код, vkr_course, vkr_semestr, 0, 61, 1, 0, false, 2);
					}
					string note = Global.GetStrAttrib(i, "Примечание");
					AddDistr(plan.GetIDComponent(56, 2), (int)Global.GetValAttrib(i, "ПредседательКаф"), (int)Global.GetValAttrib(i, "Студ"),
						Global.GetValAttrib(i, "ПредседательЧасов"), 0, 0, 0, 0, 0, false, count, note);
					AddDistr(plan.GetIDComponent(58, 2), (int)Global.GetValAttrib(i, "СекретарьКаф"), (int)Global.GetValAttrib(i, "Студ"),
						Global.GetValAttrib(i, "СекретарьЧасов"), 0, 0, 0, 0, 0, false, count, note);
					// The lecture row is passed 0 as the student count.
					AddDistr(plan.GetIDComponent(59, 2), (int)Global.GetValAttrib(i, "ЛекцииКаф"), 0,
						Global.GetValAttrib(i, "ЛекцииЧасов"), 0, 0, 0, 0, 0, false, count, note);
					// Two duty slots, read from `ДежурствоКаф1`/`ДежурствоЧасов1` and
					// `ДежурствоКаф2`/`ДежурствоЧасов2`. Their hours go in the sixth argument
					// position instead of the fourth.
					for (int ck = 1; ck <= 2; ck++) {
						AddDistr(plan.GetIDComponent(61, 2), (int)Global.GetValAttrib(i, "ДежурствоКаф" + ck.ToString()), (int)Global.GetValAttrib(i, "Студ"),
							0, 0, Global.GetValAttrib(i, "ДежурствоЧасов" + ck.ToString()), 0, 0, 0, false, count, note);
					}
					count_2 = 0;
					foreach (XmlNode j in i.ChildNodes) {
						if (j.Name == "ЧленГЭК") {
							count_2++;
							AddDistr(plan.GetIDComponent(57, 2),
							  (int)Global.GetValAttrib(j, "Каф"), (int)Global.GetValAttrib(i, "Студ"),
							Global.GetValAttrib(j, "Часов"), 0, 0, 0, 0, 0, false, count, note);
						}
					}
				}
			}

			// The quantity on final-exam component 56 becomes the total number of final exams
			// counted above.
			_nh = plds.ПланыНовыеЧасы.FindByКод(plan.GetIDComponent(56, 2));
			if (_nh != null)
				_nh.Количество = count;
		}

		/// <summary>
		/// Only `ПрочиеПрактики` produces rows; the other listed elements fall through without
		/// doing anything.
		/// </summary>
		private void ReadXML_SpecAsp(XmlNode main_node, Plan.clsPlans plan) {
			float c_exam_hours = 0;
			string subj_name = "";
			dsSOLBEFEN.КомплексныеФКRow r;
			dsSOLBEFEN.Строки_КомплексныеФКRow sr;
			dsSOLBEFEN.КомплексныеКомиссииRow cr;
			foreach (XmlNode i in main_node.ChildNodes) {
				switch (i.Name) {
					case "ПрочиеПрактики":
						// Exam hours come from the parent element and are reused for every
						// commission row created below.
						c_exam_hours = Global.GetValAttrib(i, "ЧасовКандЭкз");
						int count_2 = 0;
						foreach (XmlNode j in i.ChildNodes) {
							if (j.Name == "ПрочаяПрактика") {
								count_2++;
								subj_name = Global.GetStrAttrib(j, "Вид");
								// Names that are empty or `___` are skipped. A form is created
								// only when a plan line with that discipline exists; single quotes
								// are doubled for the filter expression.
								if (subj_name != "" && subj_name != "___") {
									DataRow[] sr_ = plds.ПланыСтроки.Select("Дисциплина = '" + subj_name.Replace("'", "''") + "'");
									if (sr_.Length > 0) {
										r = plds.КомплексныеФК.NewКомплексныеФКRow();
										r.КодПлана = plan.ID;
										r.КодООП = plan.dataR.КодООП;
										r.КодВидаРабот = 1;
										r.Тип = 2;
										r.Наименование = "Кандидатский экзамен по дисциплине '" + subj_name + "'";
										// The course of the form is taken from the `Сем`
										// attribute.
										r.Курс = (int)Global.GetValAttrib(j, "Сем");
										r.NoUseInNagrFKinPlan = true;
										plds.КомплексныеФК.AddКомплексныеФКRow(r);
										sr = plds.Строки_КомплексныеФК.NewСтроки_КомплексныеФКRow();
										sr.КодСтроки = (int)sr_[0]["Код"];
										// Reads `r.Код` after the row has been added, so the link
										// row points at the new form's key.
										sr.КодКомплекснойФК = r.Код;
										plds.Строки_КомплексныеФК.AddСтроки_КомплексныеФКRow(sr);

										int KCode = 0;
										// The department is resolved first by `Номер`, then by
										// `Код`, and stays 0 if neither matches.
										DataRow[] trs = plds.Кафедры.Select("Номер = " + ((int)Global.GetValAttrib(j, "Кафедра")).ToString());
										if (trs.Length > 0)
											KCode = (int)trs[0]["Код"];
										else
											KCode = plds.Кафедры.FindByКод((int)Global.GetValAttrib(j, "Кафедра"))?.Код ?? 0;

										int st_count = 0;
										// The student count comes from the first contingent row of
										// this plan and course with a positive candidate-exam
										// count, otherwise 0.
										trs = plds.ПланыКонтингент.Select("КодПлана = " + plan.ID.ToString() + " AND ЧислоСдающихКандидатскиеЭкзамены > 0 AND Курс = " + r.Курс.ToString());
										if (trs.Length != 0)
											st_count = (int)trs[0]["ЧислоСдающихКандидатскиеЭкзамены"];

										// Adds one commission row per week in `Нед`. For example,
										// `Нед`=3 gives "Член комиссии 1" to "Член комиссии 3",
										// all in commission 1 with work type 57.
										for (int weeks = 1; weeks <= Global.GetValAttrib(j, "Нед"); weeks++) {
											cr = plds.КомплексныеКомиссии.NewКомплексныеКомиссииRow();
											cr.КодКомплекснойФК = r.Код;
											cr.НомерКомиссии = 1;
											cr.Норматив = 0;
											cr.Часов = c_exam_hours;
											cr.Наименование = "Член комиссии " + weeks.ToString();
											cr.КодВидаРабот = 57;
											// The department column is set only when a department
											// was resolved; otherwise it is left unset.
											if (KCode != 0)
												cr.КодКафедры = KCode;
											cr.КоличествоСтудентов = st_count;
											plds.КомплексныеКомиссии.AddКомплексныеКомиссииRow(cr);
										}
									}
								}
							}
						}
						break;
					case "РаспределениеАспПоКафедрам":
						break;
					case "РаспределениеСоискПоКафедрам":
						break;
					case "ИтоговыйКвалификационный":
						break;
				}
			}

		}

		/// <summary>
		/// Single quotes become double quotes before both the lookup and the stored name. A found
		/// branch writes its code to `КодОрганизации` whatever `colpl` says, while a new branch's
		/// code goes to the `colpl` column.
		/// </summary>
		private void AddFilial(dsSOLBEFEN.ПланыRow dr, string pname, string colpl, bool parent) {
			pname = pname.Replace("'", "\"");
			DataRow[] rs = plds.Филиалы.Select("Полное_название='" + pname + "'");
			if (rs.Length > 0) {
				dr.КодОрганизации = (int)rs[0]["Код_филиала"];
				return;
			}
			dsSOLBEFEN.ФилиалыRow _nr = plds.Филиалы.NewФилиалыRow();
			_nr.Полное_название = pname;
			_nr.Краткое_Название = "";
			if (parent)
				_nr.Головное_учреждение = true;
			else {
				// A new non-head branch gets as parent the first branch flagged as head
				// institution, if there is one.
				rs = plds.Филиалы.Select("Головное_учреждение = 1");
				if (rs.Length != 0)
					_nr.КодРодителя = Convert.ToInt32(rs[0]["Код_филиала"]);
			}
			plds.Филиалы.AddФилиалыRow(_nr);
			dr[colpl] = _nr.Код_филиала;
		}

		/// <summary>
		/// Добавление описаний ООП и привязка к плану
		/// </summary>
		/// <param name="spec_code">Шифр ООП</param>
		/// <param name="level">Уровень образования</param>
		private void AddSpec(dsSOLBEFEN.ПланыRow dr, string spec_code, XmlNode spec_name_attr, int level) {
			// For `ТипГОСа` below 3.5, the suffixes .62, .65 and .68 are removed, so "080100.62"
			// becomes "080100".
			string lspec_code = spec_code.Trim();
			if (dr.ТипГОСа < 3.5) {	// кроме ГОСов 2005 года
				lspec_code = lspec_code.Replace(".62", "");
				lspec_code = lspec_code.Replace(".65", "");
				lspec_code = lspec_code.Replace(".68", "");
			}
			// The filter also accepts stored codes with one or two trailing spaces.
			string wstr = string.Format("Шифр IN ('{0}', '{0} ', '{0}  ') AND УровеньОбразования={1} AND ТипГОСа={2}", lspec_code.Replace("'", "''"), level, dr.ТипГОСа);
			// Top-level programmes (no parent) are tried first.
			DataRow[] ors = plds.ООП.Select(wstr + " AND КодРодительскогоООП is null");
			// With several matches, `ТипГОСа` above 3.5 matches by name (case-insensitive, after
			// `STrim`). Level 4 instead matches by training programme. If nothing matches, the
			// first match is used.
			if (ors.Length > 1) {
				string lspec_name = "";
				if (spec_name_attr != null)
					lspec_name = spec_name_attr.Value;
				bool found = false;
				foreach (System.Data.DataRow dr_ in ors) {
					if (dr.ТипГОСа > 3.5) {
						if (Global.STrim(dr_["Название"].ToString()).ToLower() != Global.STrim(lspec_name).ToLower())
							continue;
						dr.КодООП = (int)dr_["Код"];
						dr.КодАктивногоООП = dr.КодООП;
						found = true;
						break;
					} else if (dr.КодУровняОбразования == 4 && Global.GetValueIsDBNull(dr_["ПрограммаПодготовки"]) == Global.GetValueIsDBNull(dr["КодПрограммы"])) {
						dr.КодООП = (int)dr_["Код"];
						dr.КодАктивногоООП = dr.КодООП;
						found = true;
						break;
					}
				}
				if (!found) {
					dr.КодООП = (int)ors[0]["Код"];
					dr.КодАктивногоООП = dr.КодООП;
					return;
				}
			} else if (ors.Length == 1) {
				dr.КодООП = (int)ors[0]["Код"];
				dr.КодАктивногоООП = dr.КодООП;
				return;
			} else {
				// With no top-level match, any matching row is taken, including child programmes.
				ors = plds.ООП.Select(wstr);
				if (ors.Length > 0) {
					dr.КодООП = (int)ors[0]["Код"];
					dr.КодАктивногоООП = dr.КодООП;
					return;
				} else {
					int newid = 0;
					dsSOLBEFEN.ООПRow _nr = plds.ООП.NewООПRow();
					// The new key comes from `GetOOPIDFromMDB`. If that returns 0, offline mode
					// uses `MinID`. Online, the key is one below the smaller of the server minimum
					// and the local minimum, each capped at 0; for example, server -5 and local 3
					// give -6.
					newid = Global.GetOOPIDFromMDB(lspec_code, dr.КодУровняОбразования, dr.ТипГОСа, dr.IsКодПрограммыNull() ? 0 : dr.КодПрограммы, !dr.IsВоенныеNull() && dr.Военные);
					if (newid == 0) {
						if(offline)
							newid = Global.MinID(plds, "ООП", "Код");
						else {
							int smin_id = 0, min_id = 0;
							SqlCommand c = new SqlCommand("SELECT MIN(Код) FROM ООП", Global.cnn);
							object val_ = c.ExecuteScalar();
							// `MIN` over an empty table yields `DBNull`, whose string is empty, so
							// the minimum stays 0.
							if (val_.ToString() != "")
								int.TryParse(val_.ToString(), out smin_id);
							if (smin_id > 0) smin_id = 0;
							val_ = plds.ООП.Compute("MIN(Код)", "");
							if (val_.ToString() != "")
								int.TryParse(val_.ToString(), out min_id);
							if (min_id > 0) min_id = 0;
							newid = Math.Min(min_id, smin_id) - 1;
						}
					}

					_nr.Код=newid;
					_nr.Шифр = lspec_code;
					_nr.УровеньОбразования = level;
					_nr.ТипГОСа = dr.ТипГОСа;
					if (!dr.IsКодУровняОбразованияNull())
						_nr.Квалификация = dr.КодУровняОбразования;
					if (spec_name_attr != null)
						_nr.Название = spec_name_attr.Value;
					plds.ООП.AddООПRow(_nr);

					dr.КодООП = _nr.Код;
					dr.КодАктивногоООП = dr.КодООП;
				}
			}
		}

		/// <summary>
		/// Tries an exact name and level match first. The synonym lookup below runs only while
		/// `КодБазы` is still null, and for names it does not list it keeps the empty first result,
		/// so nothing is set.
		/// </summary>
		private void AddBase(dsSOLBEFEN.ПланыRow dr, string bname, int edulevel) {
			DataRow[] rs = plds.СправочникБазы.Select("Наименование= '" + bname.Replace("'", "''") + "' AND Уровень = " + edulevel.ToString());
			if (rs.Length > 0)
				dr.КодБазы = (int)rs[0]["Код"];
			if (dr.IsКодБазыNull()) {
				switch (bname) {
					case "основное общее образование":
					case "основного общего образования":
						rs = plds.СправочникБазы.Select("(Наименование= 'основное общее образование' OR Наименование= 'основного общего образования') AND Уровень = " + edulevel.ToString());
						break;
					case "среднее (полное) общее образование":
					case "среднего (полного) общего образования":
					case "среднего общего образования":
						// Both spellings of the older base name are mapped to the current `среднее
						// общее образование` wording.
						rs = plds.СправочникБазы.Select("(Наименование= 'среднее общее образование' OR Наименование= 'среднего общего образования') AND Уровень = " + edulevel.ToString());
						break;
					case "НПО со средним(полным) общим образованием":
						rs = plds.СправочникБазы.Select("Наименование= 'СПО' AND Уровень = " + edulevel.ToString());
						break;
				}
				if (rs.Length > 0)
					dr.КодБазы = (int)rs[0]["Код"];
			}
		}

		private void AddProgramm(dsSOLBEFEN.ПланыRow dr, int prog_code, int edulevel) {
			// A `prog_code` of 1 searches for names containing "акад"; any other value searches
			// for "прикл". The first match wins.
			DataRow[] rs = plds.ПрограммаПодготовки.Select("Наименование like '%" + (prog_code == 1 ? "акад" : "прикл") + "%' AND Уровень=" + edulevel.ToString()); ;
			if (rs.Length > 0)
				dr.КодПрограммы = (int)rs[0]["Код"];
		}

		/// <summary>
		/// Добавляет контингент, если равен 0, то ничего не делает
		/// </summary>
		private void AddContingent(Plan.clsPlans plan, short c_num, object scount, string param_name, Type type) {
			// Returns early only when `scount` parses as an integer of 0 or less; non-integer text
			// such as "2.5" carries on.
			int cont;
			if (int.TryParse(scount.ToString(), out cont)) {
				if (cont <= 0)
					return;
			}
			dsSOLBEFEN.ПланыКонтингентRow _nc = null;
			DataRow[] crs = plds.ПланыКонтингент.Select("КодПлана = " + plan.ID.ToString() + " AND Курс = " + c_num.ToString());
			// An existing row for this plan and course has only the `param_name` column
			// overwritten, converted to `type`.
			if (crs.Length != 0) {
				crs[0][param_name] = Convert.ChangeType(scount, type);
				return;
			}
			_nc = plds.ПланыКонтингент.NewПланыКонтингентRow();
			_nc.КодПлана = plan.ID;
			_nc.КодООП = plan.dataR.КодООП;
			_nc.Курс = c_num;
			_nc[param_name] = Convert.ChangeType(scount, type);
			plds.ПланыКонтингент.AddПланыКонтингентRow(_nc);
		}
		#region Графики
		/// <summary>
		/// Reads `countD` parallel strings from attributes `grname`, `grname2` … `grname` +
		/// `countD`. A missing later attribute copies the previous string. Returns false if lengths
		/// differ or are zero.
		/// </summary>
		private bool LoadGraph(Plan.clsPlans plan, Plan.clsPlGraphs gr, XmlNode i_node, int countD, short c, byte i, string grname, string fwname) {
			if (i_node != null) {
				int l1 = 0;
				string[] grafik_buffer = new string[countD];
				for (int q = 1; q <= countD; q++) {
					if (i_node.Attributes.GetNamedItem(grname + (q > 1 ? q.ToString() : "")) != null)
						grafik_buffer[q - 1] = i_node.Attributes.GetNamedItem(grname + (q > 1 ? q.ToString() : "")).Value;
					else if (q != 1)
						grafik_buffer[q - 1] = grafik_buffer[q - 2];
					if (q == 1)
						l1 = grafik_buffer[q - 1].Length;
					else if (grafik_buffer[q - 1].Length != l1)
						return false;
				}

				if (l1 == 0)
					return false;
				short fw = (short)Global.GetValAttrib(i_node, fwname);
				// Each character position is one week. `Т` and `~` count as empty. When all parts
				// agree, one cell with one part is written; otherwise `countD` cells are written,
				// one per part.
				for (short l = 1; l <= l1; l++) {
					bool puncOne = true;
					string[] gcommas = new string[countD];
					byte p;
					string com_str;
					for (p = 1; p <= countD; p++) {
						com_str = grafik_buffer[p - 1].Substring(l - 1, 1);
						if (com_str == "Т" || com_str == "~")
							com_str = "";
						gcommas[p - 1] = com_str;
						if (p > 1 && com_str != gcommas[0])
							puncOne = false;
					}
					for (p = 1; p <= (puncOne ? 1 : countD); p++) {
						int k = 0;
						// "-" and any `GetSymbolsCode` result of -2 produce no cell. For example,
						// parts "-" and "Э" differ, so only part 2 gets a cell, with
						// `КоличествоЧастейВНеделе` 2.
						if (gcommas[p - 1] == "-")
							k = -2;
						else
							k = Global.GetSymbolsCode(gcommas[p - 1], plan.dataR.КодУровняОбразования, plan.dataR.Военные);

						if (k != -2) {
							dsSOLBEFEN.ПланыГрафикиЯчейкиRow dr = plds.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow();
							dr.КодГрафика = gr.ID;
							dr.КодВидаДеятельности = k;
							dr.НомерПервойНедели = fw;
							dr.НомерНедели = l;
							dr.НомерЧастиНедели = p;
							dr.Курс = c;
							dr.Семестр = i;
							dr.КоличествоЧастейВНеделе = (byte)(puncOne ? 1 : countD);
							plds.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(dr);
						}
					}
				}
			} else
				return false;
			return true;
		}
		#endregion

		#region Обмен графиками между учебными планами
		/// <summary>
		/// Обмен графиками указанных планов с текущим
		/// </summary>
		/// <param name="file_name">Имя файла</param>
		public void ImportGrafFromPlan(string file_name) {
			// Does nothing when this workspace has no current plan row; the other plan is then
			// opened from the file.
			if (PRow == null) return;

			clsWorkSpace ws1 = new clsWorkSpace(file_name, true, "", "", "", true, null);
			ImportGrafFromPlan(ws1);

		}
		public void ImportGrafFromPlan(int ID) {
			if (PRow == null) return;

			// Loads the other plan by ID into a new workspace before exchanging schedules.
			clsWorkSpace ws1 = new clsWorkSpace(false, 0, 0, "", "", "", false, null);
			ws1.loadPlanByID(ID, true, false);
			ImportGrafFromPlan(ws1);
		}
		#endregion //Обмен графиками
	}
}
