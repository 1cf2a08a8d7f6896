/*
 * Holds a set of access flags. The Allow flags grant operations, and the five Hide flags hide
 * tabs. SetValueToAll and SetValue overwrite every flag, while SetCRU overwrites only the Allow
 * flags. IsAllTrue and IsAllTabHide read the current state back.
 */
namespace SOLBEFEN
{
	public class clsFunctions
	{
		public bool AllowCreate;

		public bool AllowEdit;

		public bool AllowEditOtherAuthor;

		public bool AllowEditRatify;

		public bool AllowDelete;

		public bool AllowDeleteOtherAuthor;

		public bool AllowDeleteRatify;

		public bool HideContingent;

		public bool HidePractice;

		public bool HideGIA;

		public bool HideKP;

		public bool HideSpec;

		public bool AllowCheck;

		public bool AllowRatify;

		public bool AllowImportDisc;

		public bool AllowImportKafLinks;

		/// <summary>
		/// Hide flags get the inverse, so SetValueToAll(true) gives exactly the state IsAllTrue
		/// accepts. SetValueToAll(false) removes every right and hides all five tabs.
		/// </summary>
		public void SetValueToAll(bool v)
		{
			AllowCreate = v;
			AllowEdit = v;
			AllowEditOtherAuthor = v;
			AllowEditRatify = v;
			AllowDelete = v;
			AllowDeleteOtherAuthor = v;
			AllowDeleteRatify = v;
			HideContingent = !v;
			HidePractice = !v;
			HideGIA = !v;
			HideKP = !v;
			HideSpec = !v;
			AllowCheck = v;
			AllowRatify = v;
			AllowImportDisc = v;
			AllowImportKafLinks = v;
		}

		public bool IsAllTrue()
		{
			// The last flag is returned rather than tested. The result is therefore true only when
			// all fifteen conditions above hold and AllowImportKafLinks is also true.
			if (AllowCreate && AllowEdit && AllowDelete && AllowEditOtherAuthor && AllowDeleteOtherAuthor && AllowEditRatify && AllowDeleteRatify && AllowCheck && AllowRatify && !HideContingent && !HidePractice && !HideGIA && !HideKP && !HideSpec && AllowImportDisc)
			{
				return AllowImportKafLinks;
			}
			return false;
		}

		public bool IsAllTabHide
		{
			get
			{
				// True only when all five Hide flags are set; the Allow flags play no part.
				if (HideContingent && HidePractice && HideGIA && HideKP)
				{
					return HideSpec;
				}
				return false;
			}
		}

		/// <summary>
		/// Grants only create and edit and clears every other Allow flag. All five Hide flags keep
		/// their current values.
		/// </summary>
		public void SetCRU()
		{
			AllowCreate = true;
			AllowEdit = true;
			AllowEditOtherAuthor = false;
			AllowEditRatify = false;
			AllowDelete = false;
			AllowDeleteOtherAuthor = false;
			AllowDeleteRatify = false;
			AllowCheck = false;
			AllowRatify = false;
			AllowImportDisc = false;
			AllowImportKafLinks = false;
		}

		/// <summary>
		/// Any flag not passed resets to false, including the Hide flags. For example,
		/// SetValue(AllowEdit: true) leaves every other flag false.
		/// </summary>
		public void SetValue(bool AllowCreate = false, bool AllowEdit = false, bool AllowEditOtherAuthor = false, bool AllowEditRatify = false, bool AllowDelete = false, bool AllowDeleteOtherAuthor = false, bool AllowDeleteRatify = false, bool HideContingent = false, bool HidePractice = false, bool HideGIA = false, bool HideKP = false, bool HideSpec = false, bool AllowCheck = false, bool AllowRatify = false, bool AllowImportDisc = false, bool AllowImportKafLinks = false)
		{
			this.AllowCreate = AllowCreate;
			this.AllowEdit = AllowEdit;
			this.AllowEditOtherAuthor = AllowEditOtherAuthor;
			this.AllowEditRatify = AllowEditRatify;
			this.AllowDelete = AllowDelete;
			this.AllowDeleteOtherAuthor = AllowDeleteOtherAuthor;
			this.AllowDeleteRatify = AllowDeleteRatify;
			this.HideContingent = HideContingent;
			this.HidePractice = HidePractice;
			this.HideGIA = HideGIA;
			this.HideKP = HideKP;
			this.HideSpec = HideSpec;
			this.AllowCheck = AllowCheck;
			this.AllowRatify = AllowRatify;
			this.AllowImportDisc = AllowImportDisc;
			this.AllowImportKafLinks = AllowImportKafLinks;
		}
	}
}
