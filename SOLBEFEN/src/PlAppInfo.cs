/*
 * Holds a plan's header text, version numbers and the names and times of its creator, previous
 * writer and last writer. Two getters fall back to defaults: an empty header gives the default
 * text, and a stored version of 0 gives the minimum version. Both constructors pass through
 * CreateAppInfo. The short constructor fills in the creation and last-writer fields itself.
 */
using System;

namespace SOLBEFEN
{
	public class PlAppInfo
	{
		/// <summary>
		/// Every constructor replaces these initial values through CreateAppInfo.
		/// </summary>
		private string sRUPHead = "рабочий учебный план";

		private int iCrAppVer = 40001;

		private DateTime dCrWrite = DateTime.MinValue;

		private int iAppVer = 40001;

		private int iMinAppVer = 40001;

		private string sPrevName = "";

		private DateTime dPrevWrite = DateTime.Now;

		private string sLastName = "";

		private DateTime dLastWrite = DateTime.Now;

		public string RUPHead
		{
			get
			{
				// Only an empty string falls back to the default header; any other value,
				// including the default itself, is returned as stored.
				if (sRUPHead == "")
				{
					return "рабочий учебный план";
				}
				return sRUPHead;
			}
			set
			{
				sRUPHead = value;
			}
		}

		public int CrAppVer
		{
			get
			{
				// A stored 0 reads as the minimum version; for example, iCrAppVer 0 with
				// iMinAppVer 40001 returns 40001.
				if (iCrAppVer == 0)
				{
					return iMinAppVer;
				}
				return iCrAppVer;
			}
			set
			{
				iCrAppVer = value;
			}
		}

		public DateTime CrWrite
		{
			get
			{
				return dCrWrite;
			}
			set
			{
				dCrWrite = value;
			}
		}

		public int AppVer
		{
			get
			{
				if (iAppVer == 0)
				{
					return iMinAppVer;
				}
				return iAppVer;
			}
			set
			{
				iAppVer = value;
			}
		}

		public int MinAppVer
		{
			get
			{
				return iMinAppVer;
			}
			set
			{
				iMinAppVer = value;
			}
		}

		public string PrevName
		{
			get
			{
				return sPrevName;
			}
			set
			{
				sPrevName = value;
			}
		}

		public DateTime PrevWrite
		{
			get
			{
				return dPrevWrite;
			}
			set
			{
				dPrevWrite = value;
			}
		}

		public string LastName
		{
			get
			{
				return sLastName;
			}
			set
			{
				sLastName = value;
			}
		}

		public DateTime LastWrite
		{
			get
			{
				return dLastWrite;
			}
			set
			{
				dLastWrite = value;
			}
		}

		public PlAppInfo(int iAppVer, int iMinAppVer, string sType, string sPrevName, DateTime dPrevWrite)
		{
			// The creation version comes from the minimum version and the creation time is
			// MinValue. The previous writer's name and time also fill the last-writer fields.
			CreateAppInfo(iMinAppVer, DateTime.MinValue, iAppVer, iMinAppVer, sType, sPrevName, dPrevWrite, sPrevName, dPrevWrite);
		}

		public PlAppInfo(int iCrAppVer, DateTime dCrWrite, int iAppVer, int iMinAppVer, string sType, string sPrevName, DateTime dPrevWrite, string sLastName, DateTime dLastWrite)
		{
			CreateAppInfo(iCrAppVer, dCrWrite, iAppVer, iMinAppVer, sType, sPrevName, dPrevWrite, sLastName, dLastWrite);
		}

		private void CreateAppInfo(int iCrAppVer, DateTime dCrWrite, int iAppVer, int iMinAppVer, string sType, string sPrevName, DateTime dPrevWrite, string sLastName, DateTime dLastWrite)
		{
			this.iCrAppVer = iCrAppVer;
			this.dCrWrite = dCrWrite;
			this.iAppVer = iAppVer;
			this.iMinAppVer = iMinAppVer;
			sRUPHead = sType;
			this.sPrevName = sPrevName;
			this.dPrevWrite = dPrevWrite;
			this.sLastName = sLastName;
			this.dLastWrite = dLastWrite;
		}
	}
}
