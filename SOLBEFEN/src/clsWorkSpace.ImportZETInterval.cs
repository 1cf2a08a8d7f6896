/*
 * Copies plan settings from an imported XML document into the workspace's plds data set: the ЗЕТ
 * (credit unit) ranges of plan cycles and their child blocks, codes of owning institutions,
 * session norms and sessions, precision and control-hour norms, and the parameters and flags of
 * plan checks. Each import method looks up one node under //Документ/План and leaves the plan
 * unchanged when that node is missing. Otherwise it writes attribute values into rows of
 * ПланыЦиклы, Заезды, ЗаездыНормы, ПараметрыПлана or КратностьЧасов for the given plan's ID.
 * importZETInterval sends each child element, by its name, to ReadZET or ReadZET_Fizra, and
 * importNorms calls AddSesNorm for each course before adding that course's sessions. Rows are
 * found with DataTable.Select filters built from plan.ID, and only the first row each lookup
 * returns is changed.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Xml;
using SOLBEFEN.Plan;

namespace SOLBEFEN
{
	/// <summary>
	/// Описывает рабочее пространство одного пользователя.
	/// Производит загрузку и хранение всех необходимых данных.
	/// (Справочники, Документ, Планы и т.д.). Генерит события при
	/// их изменении.
	/// </summary>
    public partial class clsWorkSpace : IDisposable
    {
		/// <summary>
		/// Reads the ЗЕТ node and sets ЗЕТмин and ЗЕТмакс on cycle rows of ПланыЦиклы. The cycle
		/// row for each child element is found by plan ID, by ТипБлока equal to
		/// clsELTARIO.nKindCycle and by a СтарыйКод chosen from the element name. Some elements
		/// also update the cycle's first child of type nKindPart and its first child of block type
		/// 3. oldv is only read here, and plux changes which kind Раздел5 to Раздел7 map to. Plans
		/// with ТипГОСа below 3 are left unchanged.
		/// </summary>
		private void importZETInterval(XmlDocument xdoc, SOLBEFEN.Plan.clsPlans plan, ref bool oldv, bool plux)
		{
			XmlNode ZET_node = xdoc.SelectSingleNode("//Документ/План/ЗЕТ");
			// Without a ЗЕТ node the plan's cycle rows keep their current ranges.
			if (ZET_node == null)
				return;

			DataRow[] rzeti;
			DataRow[] rzet2;
			dsSOLBEFEN.ПланыЦиклыRow rzet;
			dsSOLBEFEN.ПланыЦиклыRow rchild;
			// code holds the СтарыйКод searched for the Цикл1 to Цикл4 elements; every branch of
			// the inner switch sets it before use.
			int code=0;

			if(plan.dataR.ТипГОСа >= 3)
			{
				foreach (XmlNode subitem_node in ZET_node.ChildNodes)
				{
					switch(subitem_node.Name)
					{
						case "Цикл1" :
						case "Цикл2" :
						case "Цикл3" :
						case "Цикл4" :
							// The four outer cases share one body, so a second switch on the same
							// name picks the code. When the education level is
							// clsELTARIO.nEDU_LEV_BSRB and oldv is true, the codes shift: Цикл2
							// gives 1 instead of 2, Цикл3 gives 2 instead of 3, and Цикл4 gives 2
							// instead of 13. Цикл3 and Цикл4 then write into the same cycle row,
							// and the element that comes later in the document wins.
							switch(subitem_node.Name)
							{
								case "Цикл1" :
									code=1;
									break;
								case "Цикл2" :
									code=2;
									if(plan.dataR.КодУровняОбразования==clsELTARIO.nEDU_LEV_BSRB &&  oldv==true)
										code=1;
									break;
								case "Цикл3" :
									code=3;
									if(plan.dataR.КодУровняОбразования==clsELTARIO.nEDU_LEV_BSRB &&  oldv==true)
										code=2;
									break;
								case "Цикл4" :
									code=13;
									if(plan.dataR.КодУровняОбразования==clsELTARIO.nEDU_LEV_BSRB &&  oldv==true)
										code=2;
									break;
							}
							// Only the first matching cycle row is updated. If the plan has no
							// such cycle, continue moves on to the next child element of ЗЕТ
							// instead of only leaving the switch.
							rzeti = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and ТипБлока={1} AND СтарыйКод={2}", plan.ID, clsELTARIO.nKindCycle, code));
							if(rzeti.Length == 0)
								continue;
							rzet = (dsSOLBEFEN.ПланыЦиклыRow)rzeti[0];
							// Education level 12 takes its ranges from a different set of
							// attributes: the cycle gets MIN_5/MAX_5 and its block-type-3 child
							// gets MIN_4/MAX_4. The nKindPart child gets MIN_1/MAX_1 in both
							// branches.
							if(plan.dataR.КодУровняОбразования == 12)
							{
								rzet.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_5");
								rzet.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_5");
								// Child rows are found through КодРодителя equal to the cycle's
								// Код; a missing child is skipped without error.
								rzet2 = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and КодРодителя={1} and ТипБлока={2}",plan.ID, rzet.Код, clsELTARIO.nKindPart));
								if(rzet2.Length>0)
								{
									rchild = (dsSOLBEFEN.ПланыЦиклыRow)rzet2[0];
									rchild.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_1");
									rchild.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_1");
								}
								rzet2 = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and КодРодителя={1} and ТипБлока={2}",plan.ID, rzet.Код, 3));
								if(rzet2.Length>0)
								{
									rchild = (dsSOLBEFEN.ПланыЦиклыRow)rzet2[0];
									rchild.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_4");
									rchild.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_4");
								}
							}
							else
							{
								// Other levels use MIN_3/MAX_3 for the cycle and MIN_2/MAX_2 for
								// the block-type-3 child, the same child attributes that ReadZET
								// reads.
								rzet.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_3");
								rzet.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_3");
								rzet2 = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and КодРодителя={1} and ТипБлока={2}",plan.ID, rzet.Код, clsELTARIO.nKindPart));
								if(rzet2.Length>0)
								{
									rchild = (dsSOLBEFEN.ПланыЦиклыRow)rzet2[0];
									rchild.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_1");
									rchild.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_1");
								}
								rzet2 = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and КодРодителя={1} and ТипБлока={2}",plan.ID, rzet.Код, 3));
								if(rzet2.Length>0)
								{
									rchild = (dsSOLBEFEN.ПланыЦиклыRow)rzet2[0];
									rchild.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_2");
									rchild.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_2");
								}
							}
							break;
						// Раздел4 always fills the physical-culture cycle, whatever the value of
						// plux.
						case "Раздел4" :
							ReadZET_Fizra(plan, subitem_node);
							break;
						// plux changes the meaning of Раздел5 to Раздел7. With plux true they map
						// to physical culture, nKindDiscGsek and nKindDiscProf. With plux false,
						// Раздел5 and Раздел7 both map to nKindDiscGsek and Раздел6 maps to
						// nKindDiscProf, so the later of the two nKindDiscGsek elements overwrites
						// the same row.
						case "Раздел5" :
							if(plux == true)
								ReadZET_Fizra(plan, subitem_node);
							else
								ReadZET(plan, clsELTARIO.nKindDiscGsek, subitem_node);
							break;
						case "Раздел6" :
							if(plux == true)
								ReadZET(plan, clsELTARIO.nKindDiscGsek, subitem_node);
							else
                                ReadZET(plan, clsELTARIO.nKindDiscProf, subitem_node);
							break;
						case "Раздел7" :
							if(plux == true)
								ReadZET(plan, clsELTARIO.nKindDiscProf, subitem_node);
							else
								ReadZET(plan, clsELTARIO.nKindDiscGsek, subitem_node);
							break;
						// The kind passed to ReadZET depends on the plan's education level: level
						// 12 gives nKindDiscProf, level 7 gives 7, and any other level gives 15.
						case "Раздел8" :
							if(plan.dataR.КодУровняОбразования == 12)
							{
								ReadZET(plan, clsELTARIO.nKindDiscProf, subitem_node);
							}
							else
							{
								if(plan.dataR.КодУровняОбразования == 7)
									ReadZET(plan, 7, subitem_node);
								else
									ReadZET(plan, 15, subitem_node);
							}
							break;
						case "Раздел9" :							
							// Level 7 reads this section into kind 8, and any other level reads it
							// into kind 16.
							if(plan.dataR.КодУровняОбразования == 7)
							{
								ReadZET(plan, 8, subitem_node);
							}
							else
							{
							    ReadZET(plan, 16, subitem_node);
							}
							break;
						// Раздел10 uses kind 15, as Раздел8 does on levels other than 7 and 12.
						// Раздел11 uses kind 16, as Раздел9 does on levels other than 7. In those
						// cases both elements write to the same cycle row, and the one later in
						// the document wins.
						case "Раздел10" :
							ReadZET(plan, 15, subitem_node);
							break;
						case "Раздел11" :
							ReadZET(plan, 16, subitem_node);
							break;
						case "Факультативы" :
							// The facultative cycle is found by СтарыйКод equal to
							// clsELTARIO.nKindFacult instead of a code taken from the element
							// name.
							rzeti = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and ТипБлока={1} AND СтарыйКод={2}", plan.ID, clsELTARIO.nKindCycle, clsELTARIO.nKindFacult));
							if(rzeti.Length == 0)
								continue;
							rzet = (dsSOLBEFEN.ПланыЦиклыRow)rzeti[0];
							rzet.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN");
							rzet.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX");
							rzet.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "Значение");

							// The block-type-3 child takes the values just stored on the cycle row
							// rather than reading attributes, so both rows end up with the same
							// range.
							rzet2 = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and КодРодителя={1} and ТипБлока={2}",plan.ID, rzet.Код, 3));
							if(rzet2.Length>0)
							{
								rchild = (dsSOLBEFEN.ПланыЦиклыRow)rzet2[0];
								rchild.ЗЕТмин=rzet.ЗЕТмин;
								rchild.ЗЕТмакс=rzet.ЗЕТмакс;
							}
							break;
					}
				}
			}
		}

		/// <summary>
		/// Sets the range of the first cycle row whose СтарыйКод is
		/// clsELTARIO.nKindCharateristikFizkult, using the MIN and MAX attributes. Unlike ReadZET
		/// it changes no child rows. A plan without that cycle is left unchanged.
		/// </summary>
		private void ReadZET_Fizra(SOLBEFEN.Plan.clsPlans plan, XmlNode subitem_node)
		{
			DataRow[] rzeti = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and ТипБлока={1} AND СтарыйКод={2}", plan.ID, clsELTARIO.nKindCycle, clsELTARIO.nKindCharateristikFizkult));
			if(rzeti.Length != 0)
			{
				dsSOLBEFEN.ПланыЦиклыRow rzet = (dsSOLBEFEN.ПланыЦиклыRow)rzeti[0];
				rzet.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN");
				rzet.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX");
			}
		}

		/// <summary>
		/// Sets the range of the first cycle row whose СтарыйКод equals code from MIN/MAX. It then
		/// sets the cycle's first nKindPart child from MIN_1/MAX_1 and its first block-type-3 child
		/// from MIN_2/MAX_2. Each step is skipped when its row is absent. The children are searched
		/// only when the cycle exists, because their filter needs the cycle's Код.
		/// </summary>
		private void ReadZET(SOLBEFEN.Plan.clsPlans plan, int code, XmlNode subitem_node)
		{
			dsSOLBEFEN.ПланыЦиклыRow rzet=null;
			dsSOLBEFEN.ПланыЦиклыRow rchild;
			DataRow[] rzeti;
			DataRow[] rzet2;

			rzeti = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and ТипБлока={1} AND СтарыйКод={2}", plan.ID, clsELTARIO.nKindCycle, code));
			if(rzeti.Length != 0)
			{
				rzet = (dsSOLBEFEN.ПланыЦиклыRow)rzeti[0];
				rzet.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN");
				rzet.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX");

				rzet2 = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and КодРодителя={1} and ТипБлока={2}",plan.ID, rzet.Код, clsELTARIO.nKindPart));
				if(rzet2.Length>0)
				{
					rchild = (dsSOLBEFEN.ПланыЦиклыRow)rzet2[0];
					rchild.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_1");
					rchild.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_1");
				}

				rzet2 = plds.ПланыЦиклы.Select(String.Format("КодПлана={0} and КодРодителя={1} and ТипБлока={2}",plan.ID, rzet.Код, 3));
				if(rzet2.Length>0)
				{
					rchild = (dsSOLBEFEN.ПланыЦиклыRow)rzet2[0];
					rchild.ЗЕТмин = (int)Global.GetValAttrib(subitem_node, "MIN_2");
					rchild.ЗЕТмакс = (int)Global.GetValAttrib(subitem_node, "MAX_2");
				}
			}
		}

		/// <summary>
		/// Stores the АПП node on plan.nodeAPP, even when that node is null, and registers each
		/// institution code listed in its VZ attribute through CheckContainVZ. Returns true on
		/// every path.
		/// </summary>
		private bool importAPP(SOLBEFEN.Plan.clsPlans plan, XmlDocument doc)
		{
			plan.nodeAPP = doc.SelectSingleNode("//Документ/План/АПП");

			if (plan.nodeAPP!=null)
			{
				string sVZ=Global.GetStrAttrib(plan.nodeAPP, "VZ");
				// An empty VZ attribute ends the import early with true, and nodeAPP stays set.
				if (sVZ=="")
					return true;

				// VZ holds codes joined by underscores. RemoveEmptyEntries drops the empty parts
				// left by doubled or leading and trailing separators, so "_12__7_" yields "12" and
				// "7".
				string[] m = sVZ.Split(new Char[1]{'_'}, StringSplitOptions.RemoveEmptyEntries);
				// перебираем ВУЗы-владельцы образцов
				int Kod=0;
				foreach(string S in m)
				{
					Kod=0;
					// TryParse leaves Kod at 0 for a non-numeric part, and the Kod > 0 test then
					// skips it, together with zero and negative codes.
					Int32.TryParse(S, out Kod);
					if(Kod>0)
					   CheckContainVZ(plan.ID, Kod);				
				}
			}


			return true;
		}

		/// <summary>
		/// Reads the Нормы node. From Недели it takes per-course session norms and sessions; from
		/// ЗЕТ it takes the plan precision; from Контроль it takes the hours for exams and credits.
		/// Прочее and unknown child elements are ignored. Returns true on every path.
		/// </summary>
		private bool importNorms(SOLBEFEN.Plan.clsPlans plan, XmlDocument doc)
		{
			XmlNode norm_node;
			float val;
			dsSOLBEFEN.ПланыRow r;

			norm_node = doc.SelectSingleNode("//Документ/План/Нормы");
			if (norm_node != null)
			{
				foreach (XmlNode subitem_node in norm_node.ChildNodes)
				{
					switch(subitem_node.Name)
					{
						case "Недели" :
							foreach (XmlNode subsubitem_node in subitem_node.ChildNodes)
							{
								// Each Курс element first updates or creates its ЗаездыНормы row
								// through AddSesNorm, then adds one Заезды row for each Сессия
								// child.
								if(subsubitem_node.Name == "Курс")
								{
									int c_num = (int)Global.GetValAttrib(subsubitem_node, "Ном");
									int s_num = (int)Global.GetValAttrib(subsubitem_node, "Сессия");
									int doroga = (int)Global.GetValAttrib(subsubitem_node, "Проезд");

									AddSesNorm(plan, c_num, s_num, doroga);

									int Nom_dop;
									// Session numbers are shifted down when the plan has fewer
									// than three sessions. With ЧислоСессий = 2, Nom_dop is 1, so
									// a Сессия element with Ном 3 becomes session 2, named "Сессия
									// 2". With three or more sessions the numbers stay as read.
									Nom_dop=plan.dataR.ЧислоСессий<3? 3-plan.dataR.ЧислоСессий :0;

									dsSOLBEFEN.ЗаездыRow rz_row = null;
									int sn=0;
									foreach (XmlNode subsubsubitem_node in subsubitem_node.ChildNodes)
									{
										if(subsubsubitem_node.Name == "Сессия")
										{
                                            // A new Заезды row is added for each Сессия element.
                                            // The plan's existing rows are not searched, so each
                                            // import appends rows rather than replacing them.
                                            rz_row = plds.Заезды.NewЗаездыRow();

											sn=(int)Global.GetValAttrib(subsubsubitem_node, "Ном")-Nom_dop;

											rz_row.КодПлана = plan.ID;
											rz_row.Курс = c_num;
											// Семестр is set to 1 for every imported session.
											rz_row.Семестр = 1;
											rz_row.Название = "Сессия " + sn.ToString();
											rz_row.ДатаНачала = Convert.ToDateTime(Global.GetDateAttrib(subsubsubitem_node, "Начало"));
											rz_row.Продолжительность = (int)Global.GetValAttrib(subsubsubitem_node, "Дней");
											rz_row.Сессия = sn;
											plds.Заезды.AddЗаездыRow(rz_row);
										}
									}
								}
							}
							break;
						case "ЗЕТ" :
							val = Global.GetValAttrib(subitem_node, "Точность");
							r = plan.dataR;
							// A precision of zero falls back to 0.25, so this node never leaves
							// the plan with a precision of 0.
							r.Точность = val != 0 ? val : (float)0.25;
							break;
						case "Контроль" :
							// plan.dataRParam is dereferenced here without a null check, so it
							// must already be set when a Контроль element is present.
							plan.dataRParam.NormHoursEx = Global.GetValAttrib(subitem_node, "ЧасовНаЭкзамен");
							plan.dataRParam.NormHoursZ = Global.GetValAttrib(subitem_node, "ЧасовНаЗачет");
							plan.dataRParam.NormHoursZo = Global.GetValAttrib(subitem_node, "ЧасовНаЗачетОц");
							break;
						// Прочее is recognised, but nothing in it is read here.
						case "Прочее" :
							break;
						default :
							break;
					}
				}
			}

			return true;
		}

		/// <summary>
		/// Updates or adds the norm row for one course of the plan. If a ЗаездыНормы row with the
		/// same КодПлана and Курс exists, its Дней and Дорога are overwritten and the method
		/// returns. Otherwise a new row is added, so repeated imports of a course update one row
		/// instead of adding another.
		/// </summary>
		private void AddSesNorm(SOLBEFEN.Plan.clsPlans plan, int c_num, int days, int doroga)
		{
			DataRow[] rzn = plds.ЗаездыНормы.Select(String.Format("КодПлана = {0}" +
				" AND Курс = {1}", plan.ID, c_num));
			if(rzn.Length != 0)
			{
				rzn[0]["Дней"] = days;
				rzn[0]["Дорога"] = doroga;
				return;
			}

            dsSOLBEFEN.ЗаездыНормыRow znr = plds.ЗаездыНормы.NewЗаездыНормыRow();
			znr.КодПлана = plan.ID;
			znr.Курс = c_num;
			znr.Дней = days;
			znr.Дорога = doroga;
			plds.ЗаездыНормы.AddЗаездыНормыRow(znr);
		}

		/// <summary>
		/// Copies the check parameters from ПараметрыПроверки into the plan's ПараметрыПлана row.
		/// When plan.dataRParam is null it first creates that row for plan.ID and adds it to the
		/// table. It then adds one КратностьЧасов row for each semester listed under ArrKratNed.
		/// Without the node nothing changes.
		/// </summary>
		private void importGlCheck(SOLBEFEN.Plan.clsPlans plan, XmlDocument doc)
		{
			XmlNode check_node;

			check_node = doc.SelectSingleNode("//Документ/План/ПараметрыПроверки");
			if (check_node == null)
				return;

			dsSOLBEFEN.ПараметрыПланаRow param = plan.dataRParam;

			// The new row is filled below through the local param, the same way an existing row
			// would be.
			if(param == null)
			{
				param = plds.ПараметрыПлана.NewПараметрыПланаRow();
				param.КодПлана = plan.ID;
				plds.ПараметрыПлана.AddПараметрыПланаRow(param);
			}

			// The flags below follow one rule: a flag is true only when its attribute's numeric
			// value is 1, and 0 or any other number gives false. Attribute names are matched
			// exactly, and XML names are case-sensitive, so spellings such as Flag_ZETExperttrue
			// or Flag_DiscAlttrue must stay as written even where the property name differs in
			// case.
			param.count = (int) Global.GetValAttrib(check_node, "count");

			//не делаем проверку автозаполнения титульного листа
			param.Flag_FillTitle = (int)(Global.GetValAttrib(check_node, "Flag_FillTitle")) == 1 ? true : false;

			// Проверка срока окончания обучения
			param.Flag_SrokO = (int)(Global.GetValAttrib(check_node, "Flag_SrokO")) == 1 ? true : false;
			param.SrokOYear = (int) Global.GetValAttrib(check_node, "SrokOYear");
			param.SrokOMonth = (int) Global.GetValAttrib(check_node, "SrokOMonth");

			// минимально допустимый балл по итоговым оценкам (если < минимального то формируется сообщение о плохих оценках)
			param.Flag_OOPItog = (int)(Global.GetValAttrib(check_node, "Flag_OOPItog")) == 1 ? true : false;
			param.OOPItog = (int) Global.GetValAttrib(check_node, "OOPItog");

			// Проверка форм контроля (год, семестр) "5" - зачет с оценкой, "10" - экзамен
			param.Flag_OOPyear = (int)(Global.GetValAttrib(check_node, "Flag_OOPyear")) == 1 ? true : false;
			param.OOPyear = (int) Global.GetValAttrib(check_node, "OOPyear");

			//Проверка ЗЕТ 36 за учебный год 
			param.Flag_ZETdelta = (int)(Global.GetValAttrib(check_node, "Flag_ZETdelta")) == 1 ? true : false;

			// Проверка соотв-ия %-в ДВВ
			param.Flag_DVVpersent = (int)(Global.GetValAttrib(check_node, "Flag_DVVpersent")) == 1 ? true : false;
			param.Flag_DVVpersent1p3 = (int)(Global.GetValAttrib(check_node, "Flag_DVVpersent1p3")) == 1 ? true : false;
			param.DVVpersent30Min = (int)Global.GetValAttrib(check_node, "DVVpersent30Min");
			param.DVVpersent30Max = (int)Global.GetValAttrib(check_node, "DVVpersent30Max");

			// Проверка Базовой части
			param.Flag_BasePart = (int)(Global.GetValAttrib(check_node, "Flag_BasePart")) == 1 ? true : false;
			param.BasePartMin = (int)Global.GetValAttrib(check_node, "BasePartMin");
			param.BasePartMax = (int)Global.GetValAttrib(check_node, "BasePartMax");

			// Проверка ячейки на соответствие мин зет дисциплины
			param.Flag_ZETDiscMin = (int)(Global.GetValAttrib(check_node, "Flag_ZETDiscMin")) == 1 ? true : false;
			param.ZETDiscMin = (int)Global.GetValAttrib(check_node, "ZETDiscMin");

			// Проверка зет дисциплины -- была ли результирующая дисциплина рассчитана по правилам рвц
			param.Flag_DiscZETIsInt = (int)(Global.GetValAttrib(check_node, "Flag_DiscZETIsInt")) == 1 ? true : false;
			param.Flag_DiscZETYearIsInt = (int)(Global.GetValAttrib(check_node, "Flag_DiscZETYearIsInt")) == 1 ? true : false;

			// Проверка исправления вручную агрегата по ЗЕТам: ячейки ЗЕТ (стро. 51-55) Таблицы 2.1
			param.Flag_ZETExpertTrue = (int)(Global.GetValAttrib(check_node, "Flag_ZETExperttrue")) == 1 ? true : false;

			// Проверка вручную исправленного агрегата по ЗЕТам: ячейки ЗЕТ (стро. 38-40) Таблицы 2.2 (дисциплины) и Таблицы 3.2 (по семестрам)
			param.Flag_DiscZETExpertTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscZETExperttrue")) == 1 ? true : false;

			// Проверка соответствия агрегата по общему весу часов контактной работы в неделю
			param.Flag_HinW54 = (int)(Global.GetValAttrib(check_node, "Flag_HinW54")) == 1 ? true : false;
			param.HinW54 = (int)Global.GetValAttrib(check_node, "HinW54");

			// Проверка соответствия агрегата по общему весу часов аудиторной работы в неделю
			param.Flag_HinWAudit = (int)(Global.GetValAttrib(check_node, "Flag_HinWAudit")) == 1 ? true : false;
			param.HinWAuditMin = (int)Global.GetValAttrib(check_node, "HinWAuditMin");
			param.HinWAuditMax = (int)Global.GetValAttrib(check_node, "HinWAuditMax");
			// Проверка соответствия общих весов в среднем по преподавателям
			param.Flag_HinWAuditSr = (int)(Global.GetValAttrib(check_node, "Flag_HinWAuditSr")) == 1 ? true : false;
			param.HinWAuditSrMin = (int)Global.GetValAttrib(check_node, "HinWAuditSrMin");
			param.HinWAuditSrMax = (int)Global.GetValAttrib(check_node, "HinWAuditSrMax");

			// Проверка соответствия агрегата по лекционным часам
			param.Flag_Lect = (int)(Global.GetValAttrib(check_node, "Flag_Lect")) == 1 ? true : false;
			param.LectMin = (int)Global.GetValAttrib(check_node, "LectMin");
			param.LectMax = (int)Global.GetValAttrib(check_node, "LectMax");

			// Проверка соответствия агрегата по интерактивным часам
			param.Flag_Inter = (int)(Global.GetValAttrib(check_node, "Flag_Inter")) == 1 ? true : false;
			param.InterMin = (int)Global.GetValAttrib(check_node, "InterMin");
			param.InterMax = (int)Global.GetValAttrib(check_node, "InterMax");

			// Проверка допустимого соответствия ЗЕТов и суммы ИТОГОВЫХ часов (в модулях) с учетом эквивалентности(WEQ) 
			param.Flag_ZETAndHoursIsTrue = (int)(Global.GetValAttrib(check_node, "Flag_ZETAndHoursIstrue")) == 1 ? true : false;

			// Проверка допустимого соответствия ЗЕТов и суммы ИТОГОВЫХ часов дисциплин с учетом эквивалентности(WEQ) 
			param.Flag_DiscZETAndHoursIsTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscZETAndHoursIstrue")) == 1 ? true : false;

			// Проверка допустимого соответствия ЗЕТов и суммы ИТОГОВЫХ часов дисциплин по семестрам с учетом эквивалентности(WEQ) 
			param.Flag_DiscSemZETAndHoursIsTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscSemZETAndHoursIstrue")) == 1 ? true : false;

			// Проверка суммарных Аудиторных часов в году (включая контроль) минимум и максимум
			param.Flag_AuditAll = (int)(Global.GetValAttrib(check_node, "Flag_AuditAll")) == 1 ? true : false;
			param.AuditAllMin = (int)Global.GetValAttrib(check_node, "AuditAllMin");
			// AudetAllMax is spelled this way in both the property and the attribute name, and the
			// two must keep matching.
			param.AudetAllMax = (int)Global.GetValAttrib(check_node, "AudetAllMax");

			// equality zet 36 in Course
			param.Flag_EqZET36 = (int)(Global.GetValAttrib(check_node, "Flag_EqZET36")) == 1 ? true : false;
			// Cчитаем / минус все практики, архитектурные дисциплины
			param.Flag_EqZETDis32_38 = (int)(Global.GetValAttrib(check_node, "Flag_EqZETDis32_38")) == 1 ? true : false;
			param.EqZET36 = (int)Global.GetValAttrib(check_node, "EqZET36");
			
			// Контроль: часы экзамена 
			param.Flag_CntrlEx = (int)(Global.GetValAttrib(check_node, "Flag_CntrlEx")) == 1 ? true : false;
			param.CntrlExMin = (int)Global.GetValAttrib(check_node, "CntrlExMin");
			param.CntrlExMax = (int)Global.GetValAttrib(check_node, "CntrlExMax");

			// Контроль: часы экзамена за учебный год
			param.Flag_CntrlExSem = (int)(Global.GetValAttrib(check_node, "Flag_CntrlExSem")) == 1 ? true : false;
			param.CntrlExSemMax = (int)Global.GetValAttrib(check_node, "CntrlExSemMax");

			// Контроль: часы зачетов (с оценкой)
			param.Flag_CntrlZach = (int)(Global.GetValAttrib(check_node, "Flag_CntrlZach")) == 1 ? true : false;
			param.CntrlZachMin = (int)Global.GetValAttrib(check_node, "CntrlZachMin"); 
			param.CntrlZachMax = (int)Global.GetValAttrib(check_node, "CntrlZachMax"); 

			// Контроль: часы зачетов (с оценкой) за учебный год
			param.Flag_CntrlZachSem = (int)(Global.GetValAttrib(check_node, "Flag_CntrlZachSem")) == 1 ? true : false;
			param.CntrlZachSemMax = (int)Global.GetValAttrib(check_node, "CntrlZachSemMax"); 

			// Контроль: часы курсовых проектов
			param.Flag_CntrlKP = (int)(Global.GetValAttrib(check_node, "Flag_CntrlKP")) == 1 ? true : false;
			param.CntrlKPMax = (int)Global.GetValAttrib(check_node, "CntrlKPMax"); 

			// Контроль: часы курсовой работы
			param.Flag_CntrlKR = (int)(Global.GetValAttrib(check_node, "Flag_CntrlKR")) == 1 ? true : false;
			param.CntrlKRMax = (int)Global.GetValAttrib(check_node, "CntrlKRMax"); 

			// Контроль: часов по формам контроля
			param.Flag_CntrlExHours = (int)(Global.GetValAttrib(check_node, "Flag_CntrlExHours")) == 1 ? true : false;
			param.CntrlExHoursMin = (int)Global.GetValAttrib(check_node, "CntrlExHoursMin"); 
			param.CntrlExHoursMax = (int)Global.GetValAttrib(check_node, "CntrlExHoursMax"); 

			// Все студенты имеют часовую нагрузку
			param.Flag_CntrlHasHours = (int)(Global.GetValAttrib(check_node, "Flag_CntrlHasHours")) == 1 ? true : false;

			// Все студенты имеют Итоговую контроль и часовую нагрузку в течения года
			param.Flag_CntrlHasHoursItogS = (int)(Global.GetValAttrib(check_node, "Flag_CntrlHasHoursItogS")) == 1 ? true : false;

			param.Flag_HoursCouple = (int)(Global.GetValAttrib(check_node, "Flag_HoursCouple")) == 1 ? true : false;

			// часовая нагрузка (час на Курс в неделю должны быть кратны лекционному и дкл занятию в курсе)
			param.Flag_HoursKratNed = (int)(Global.GetValAttrib(check_node, "Flag_HoursKratNed")) == 1 ? true : false;

				// Курсовая работа (часы)
			param.Flag_HoursKSRForKR = (int)(Global.GetValAttrib(check_node, "Flag_HoursKSRForKR")) == 1 ? true : false;
			param.HoursKSRForKRMin = (int)Global.GetValAttrib(check_node, "HoursKSRForKRMin"); 
			param.HoursKSRForKRMax = (int)Global.GetValAttrib(check_node, "HoursKSRForKRMax"); 
				// Курсовой проект (часы)
			param.Flag_HoursKSRForKP = (int)(Global.GetValAttrib(check_node, "Flag_HoursKSRForKP")) == 1 ? true : false;
			param.HoursKSRForKPMin = (int)Global.GetValAttrib(check_node, "HoursKSRForKPMin"); 
			param.HoursKSRForKPMax = (int)Global.GetValAttrib(check_node, "HoursKSRForKPMax"); 

			param.Flag_HoursKSRpSRS = (int)(Global.GetValAttrib(check_node, "Flag_HoursKSRpSRS")) == 1 ? true : false;
			param.HoursKSRpSRSMin = (int)Global.GetValAttrib(check_node, "HoursKSRpSRSMin"); 
			param.HoursKSRpSRSMax = (int)Global.GetValAttrib(check_node, "HoursKSRpSRSMax"); 

			// Аудиторные + Контроль
			param.Flag_HoursAudSemTrue = (int)(Global.GetValAttrib(check_node, "Flag_HoursAudSemtrue")) == 1 ? true : false;
			param.Flag_HoursAudSemTrueWithKSR = (int)(Global.GetValAttrib(check_node, "Flag_HoursAudSemtrueWithKSR")) == 1 ? true : false;
			// СРС + Контроль
			param.Flag_HoursSRSSemTrue = (int)(Global.GetValAttrib(check_node, "Flag_HoursSRSSemtrue")) == 1 ? true : false;
			param.Flag_HoursSRSSemTrueWithKSR = (int)(Global.GetValAttrib(check_node, "Flag_HoursSRSSemtrueWithKSR")) == 1 ? true : false;

			// Проверка недель практик в плановом графике
			param.Flag_PracticsWeeksCorrrect = (int)(Global.GetValAttrib(check_node, "Flag_PracticsWeeksCorrrect")) == 1 ? true : false;

			// Проверка семестровых недель
			param.Flag_HolidaysWeeks = (int)(Global.GetValAttrib(check_node, "Flag_HolidaysWeeks")) == 1 ? true : false;
			param.HolidaysWeeksMin = (int)Global.GetValAttrib(check_node, "HolidaysWeeksMin");
			param.HolidaysWeeksMax = (int)Global.GetValAttrib(check_node, "HolidaysWeeksMax");

			// Проверка семестровых недель в ЗИМНЕЕ время
			param.Flag_HolidaysWinterWeeks = (int)(Global.GetValAttrib(check_node, "Flag_HolidaysWinterWeeks")) == 1 ? true : false;
			param.HolidaysWinterWeeksMin = (int)Global.GetValAttrib(check_node, "HolidaysWinterWeeksMin");
			param.HolidaysWinterWeeksMax = (int)Global.GetValAttrib(check_node, "HolidaysWinterWeeksMax");

			// у результирующих дисциплин должны быть найдены альтернативные дисциплины
			param.Flag_DiscAltTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscAlttrue")) == 1 ? true : false;

			// у дисциплин, модулей должны быть результирующие дисциплины
			param.Flag_DiscDiscMust = (int)(Global.GetValAttrib(check_node, "Flag_DiscDiscMust")) == 1 ? true : false;

			// соответствие дисциплин элементам компетенций
			param.Flag_DiscCompTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscComptrue")) == 1 ? true : false;

			// соответствия дисциплин компетенциям по ПРАВИЛАМ "ПОзаполненности" таблиц элементов Базы
			param.Flag_DiscCompDBTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscCompDBtrue")) == 1 ? true : false;

			// соответствия дисциплин компетенциям для вручную созданных
			param.Flag_DiscCompHandMadeTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscCompHandMadetrue")) == 1 ? true : false;

			// соответствие результирующих дисциплин базовым компетенциям
			param.Flag_BaseDiscCompTrue = (int)(Global.GetValAttrib(check_node, "Flag_BaseDiscComptrue")) == 1 ? true : false;

			// Проверка наличия компетенций у дисциплины
			param.Flag_DiscMinOneCompTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscMinOneComptrue")) == 1 ? true : false;
			param.DiscCompHandMadeOK = (int)Global.GetValAttrib(check_node, "DiscCompHandMadeOK");
			param.DiscCompHandMadePK = (int)Global.GetValAttrib(check_node, "DiscCompHandMadePK");

			// проверка на существование Элементов компетенций, которые Должны встретиться фатально (линк на сервисные ПЛАНы)
			param.Flag_DiscFatalCoincidence = (int)(Global.GetValAttrib(check_node, "Flag_DiscFatalCoincidence")) == 1 ? true : false;

			// у дисциплин Б1.Б, Б1.В.ОД6, Б1.В.ДВ2,4,6-7 должны быть соответствия с кафедрами (в том числе у факультативных)
			param.Flag_DiscKafTrue = (int)(Global.GetValAttrib(check_node, "Flag_DiscKaftrue")) == 1 ? true : false;

			// дисциплины по Физической культуре ЗЕТсы
			param.Flag_DiscPhysCZET = (int)(Global.GetValAttrib(check_node, "Flag_DiscPhysCZET")) == 1 ? true : false;
			param.DiscPhysCZET = (int)Global.GetValAttrib(check_node, "DiscPhysCZET");
			 
			// часы													    
			param.Flag_DiscPhysCHours = (int)(Global.GetValAttrib(check_node, "Flag_DiscPhysCHours")) == 1 ? true : false;
			param.DiscPhysCHours = (int)Global.GetValAttrib(check_node, "DiscPhysCHours");
			 
			// часы практика больше половины													    
			param.Flag_DiscPhysCHoursPractices = (int)(Global.GetValAttrib(check_node, "Flag_DiscPhysCHoursPractices")) == 1 ? true : false;
			param.DiscPhysCHoursPractices = (int)Global.GetValAttrib(check_node, "DiscPhysCHoursPractices");

			// размещение зет для дисциплин
			param.Flag_DiscJustificationZETLocationForCourses = (int)(Global.GetValAttrib(check_node, "Flag_DiscJustificationZETLocationForCourses")) == 1 ? true : false;
			param.DiscJustificationZETLocationForCoursesPosition = (int)Global.GetValAttrib(check_node, "DiscJustificationZETLocationForCoursesPosition");
			param.DiscJustificationZETLocationForCoursesOneZET = (int)Global.GetValAttrib(check_node, "DiscJustificationZETLocationForCoursesOneZET");

			// Перезачтенные дисциплины
			param.Flag_ZET_Pereat = (int)(Global.GetValAttrib(check_node, "Flag_ZET_Pereat")) == 1 ? true : false;
			param.ZET_Pereat = (int) Global.GetValAttrib(check_node, "ZET_Pereat");

			// часовая нагрузка (час на Курс в неделю должны быть кратны лекционному и дкл занятию в курсе)
			param.Flag_HoursKratNed = (int)Global.GetValAttrib(check_node, "Flag_HoursKratNed") == 1 ? true : false;

			// Flag_HoursKratNedFirstPos is read on its own, beside the per-semester multiplicities
			// that follow.
			param.Flag_HoursKratNedFirstPos = (int)Global.GetValAttrib(check_node, "Flag_HoursKratNedFirstPos") == 1 ? true : false;

			dsSOLBEFEN.КратностьЧасовRow parm=null;
			int i_num=0;

			
			// Each child of ArrKratNed gives the hour multiplicity for semester num. Rows are
			// appended without checking for an existing row of the same semester, so importing
			// twice adds a second set.
			foreach (XmlNode node in check_node.ChildNodes)
			{
				if(node.Name=="ArrKratNed")
				{
						foreach (XmlNode noded in node.ChildNodes)
						{
							i_num=(int)Global.GetValAttrib(noded, "num");
							// Only the upper bound is checked. With 4 courses of 2 semesters,
							// values of num from 1 to 8 are kept and num 9 is dropped, while zero
							// or negative values still pass the test.
							if(i_num<=(plan.dataR.ЧислоКурсов*plan.dataR.СеместровНаКурсе))
							{
								parm = plds.КратностьЧасов.NewКратностьЧасовRow();
								parm.КодПлана = plan.ID;
								parm.Семестр = i_num;
								parm.Кратность = (int)Global.GetValAttrib(noded, "value");

								plds.КратностьЧасов.AddКратностьЧасовRow(parm);
							}
						}
				}
			
			}
		}
    }
}
